/*
 * Opens contact windows and creates new contact records. A window is opened either modelessly,
 * where an already open window with the same entry ID is brought forward instead of duplicated, or
 * modally for a single edit. The storeID overload loads the item from Outlook and passes it to the
 * main ShowForm. When no item is given, that method creates one via CreateContactItem, which first
 * asks for a contact folder. Null returns mark a deleted item, a cancelled folder choice or a
 * caught error.
 */
using PGK.Extensions;
using Elledex.Core;
using static Elledex.Core.Configuration.Config.OutlookConfig;
using Elledex.Core.Items;
using Elledex.Core.OutlookHelper;
using Microsoft.VisualBasic;
using System;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Windows.Forms;

namespace Elledex.Forms
{
    public class ContactFormController
    {
        #region CreateForm
        public static ContactForm ShowForm()
        {
            // An empty entry ID skips the Outlook lookup, so the main overload receives a null
            // item and creates a new contact.
            return ShowForm("");
        }

        public static ContactForm ShowForm(string entryID, string storeID = null)
        {
            ContactItem contactItem = null;
            if (StringExtensions.IsNotEmpty(entryID))
            {
                contactItem = OutlookController.GetContactItemFromOlContact(entryID, storeID);
                // A lookup that yields nothing is treated as a deleted item: the user is told and
                // no window opens.
                if (contactItem.IsNull())
                {
                    Utils.ShowMsgItemIsDeleted();
                    return null;
                }
            }

            return ShowForm(entryID, contactItem);
        }

        public static ContactForm ShowForm(string entryID, ContactItem contactItem)
        {
            // Nothing is shown when CheckOpenForms reports false.
            if (Application.OpenForms.CheckOpenForms() == false) return null;

            ContactForm contactForm = null;
            try
            {
                // Cancel the showing of the new form if requested
                if (Common.flagCancelShowItemForm) return null;

                // Create a new entry
                if (contactItem is null)
                {
                    contactItem = CreateContactItem();
                    // Null comes back when the folder prompt is cancelled, and an item without a
                    // folder path is also rejected.
                    if (contactItem.IsNull() || contactItem.FolderPath.IsEmpty())
                        return null;
                }

                // Get the record ID
                entryID = contactItem.EntryID;

                // A new, unsaved item has no EntryID, so the current tick count becomes its window
                // key; this gives each new contact its own window instead of matching another
                // unsaved one.
                if (StringExtensions.IsEmpty(entryID))
                    entryID = DateAndTime.Now.Ticks.ToString();

                // Show a contact form if its currently open
                contactForm = FindForm(entryID);
                if (contactForm.IsNull())
                {
                    contactForm = new ContactForm();
                    contactForm.EntryID = entryID;
                    contactForm.ContactItem = contactItem;
                }

                // A minimized existing window is restored first so that Show and Activate actually
                // bring it into view.
                if (contactForm.WindowState == FormWindowState.Minimized)
                {
                    contactForm.WindowState = FormWindowState.Normal;
                    contactForm.Focus();
                }

                contactForm.Show();
                contactForm.Activate();
            }
            catch (System.Exception ex)
            {
                Common.ShowError(ex);
            }

            return contactForm;
        }

        public static ContactForm FindForm(string eid)
        {
            try
            {
                // Matches by exact EntryID string and returns the first hit; any enumeration error
                // is swallowed and reported as no match.
                return Application.OpenForms.Cast<Form>().Where(f => f is ContactForm && ((ContactForm)f).EntryID == eid).Cast<ContactForm>().FirstOrDefault();
            }
            catch (System.Exception ex)
            {
                return null;
            }
        }

        public static DialogResult ShowFormDialog(ContactItem contactItem, IWin32Window owner)
        {
            DialogResult result = default;
            try
            {
                // The form is disposed when the dialog closes, so the result is copied out inside
                // the using block.
                using (ContactForm contactForm = new ContactForm() { IsActivityContact = true, ContactItem = contactItem })
                {
                    contactForm.ContactItem.BeginEdit();  // make sure we can accept changes
                    contactForm.StartPosition = FormStartPosition.CenterParent;
                    result = contactForm.ShowDialog(owner);
                }

                return result;
            }
            catch (System.Exception ex)
            {
                // After an error the method returns the default DialogResult, None.
                ex.Show();
            }

            return result;
        }

        public static ContactItem CreateContactItem()
        {
            return CreateContactItem(null);
        }

        public static ContactItem CreateContactItem(OLFolderConfig folder)
        {
            // With no folder given, the user is asked to choose a contact folder; cancelling
            // leaves folder null.
            folder = folder.IfNull(() => OlFolderSelectionForm.ShowOlFolderSelectionForm(OlFolderSelectionForm.OlFolderType.ContactFolders));
            if (folder.IsNull()) return null;

            var contactItem = new ContactItem();
            // The ID request and folder assignment are wrapped in a single BeginEdit/EndEdit pair
            // on the new item.
            contactItem.BeginEdit();
            contactItem.GetOIContactID();
            contactItem.FolderPath = folder?.FolderPath;
            contactItem.EndEdit();

            return contactItem;
        }

        public static ContactForm ShowFormForCustomize()
        {
            // The customize window gets a blank item and no EntryID, so FindForm never reuses it.
            var customizeForm = new ContactForm(customize: true)
            {
                ContactItem = new ContactItem()
            };
            customizeForm.Show();
            return customizeForm;
        }
        #endregion
    }
}
