using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Elledex.Core;
using Elledex.Core.Items;
using Elledex.Core.OutlookHelper;
using static Elledex.Forms.ViewsForm;

namespace Elledex.Forms
{
    /// <summary>
    /// Opens the lists (ViewsForm) and carries out what FormConnector hands over: mails, journal entries,
    /// appointments and other entries added to an activity, a contact picked from the address book, an
    /// Elledex item's property set from outside.
    /// </summary>
    public class ViewsFormController
    {
        private const string STR_SelectActivity = "Auswahl Vorgänge - Eintrag(e) hinzufügen";

        /// <summary>Shows the list of this kind, reusing an open one; a filter given is applied, a caption titles the window.</summary>
        public static ViewsForm ShowViewsForm(ViewType viewType, string filter = null, string caption = null)
        {
            ViewsForm form = Application.OpenForms.OfType<ViewsForm>().FirstOrDefault(f => f.FormViewType == viewType && !f.AddressbookSelection && caption == null);
            bool isNew = form is null;
            if (isNew)
            {
                form = new ViewsForm(viewType);
                if (caption != null) form.Text = caption;
            }
            if (filter.IsNotEmpty())
            {
                form.GridViewMain.ActiveFilterString = filter;
                // The view a new form sets when it loads keeps this filter.
                form.DoNotResetFilterNextViewSet = isNew;
            }
            if (form.WindowState == FormWindowState.Minimized) form.WindowState = FormWindowState.Normal;
            form.Show();
            form.Activate();
            return form;
        }

        /// <summary>The address book as a dialog; the contact focused when it closes with OK is returned.</summary>
        public static ContactItem ShowAddressBook()
        {
            using (var form = new ViewsForm(ViewType.ContactsAddressBook, true) { AddressbookSelection = true })
            {
                form.BarButtonItemAddressbookSelectionApply.ItemClick += (s, e) => form.DialogResult = DialogResult.OK;
                if (form.ShowDialog() != DialogResult.OK) return null;
                XPOContact contact = form.GridViewMain.GetXPObjectFromGridViewRowHandle<XPOContact>(form.GridViewMain.FocusedRowHandle, form.UnitOfWork1);
                return contact.IsNull() ? null : OutlookController.GetContactItemFromOlContact(contact.EntryID, contact.GetStoreID());
            }
        }

        /// <summary>Adds the mails (read from Outlook, as the importer adds one) to a new activity, or to the one the user picks from the task list.</summary>
        public static void ShowActivitiesFromEntryIDs(ICollection<string> entryIDs, bool createNewActivity, bool showActivity = false)
        {
            AddToActivity(createNewActivity, null, null, showActivity, activity =>
            {
                foreach (string entryID in entryIDs)
                {
                    activity.ActivityEntries.AddNewMailItem(ActivityEntry.ActivityEntryDirectionType.Incoming, MailItemController.GetMailItemFromEntryID(entryID, true), Common.Benutzer);
                }
            });
        }

        /// <summary>Adds an entry to the activity with this OI task ID, to a new activity, or to the one the user picks; its document filed with the activity (moved with fileMove, else copied).</summary>
        public static void ShowActivitiesAddEntry(ActivityEntry entry, bool createNewActivity, ContactItem contact = null, bool showActivity = false, string oiTaskID = null, bool fileMove = false, string firmaAP = null)
        {
            AddToActivity(createNewActivity, contact, oiTaskID, showActivity, activity =>
            {
                entry.FilePath = ActivityFormController.FileDocument(activity, entry.FilePath, fileMove);
                activity.ActivityEntries.Add(entry);
            });
        }

        public static void SetJournalToActivity(string entryID, string companyName)
        {
            AddToActivity(false, null, null, true, activity => activity.ActivityEntries.Add(new ActivityEntry(ActivityEntry.ActivityEntryType.Text) { EntryID = entryID, Subject = companyName }), companyName);
        }

        public static void SetAppointmentToActivity(string entryID, string companyName)
        {
            AddToActivity(false, null, null, true, activity => activity.ActivityEntries.Add(new ActivityEntry(ActivityEntry.ActivityEntryType.Appointment) { EntryID = entryID, Subject = companyName }), companyName);
        }

        /// <summary>
        /// Sets a property of the activity (or else the contact) with this Elledex ID and saves it; the exit code
        /// file, when named, gets 0 on success and 1 otherwise.
        /// </summary>
        public static void SetElledexItemPropertyValue(string elledexID, string name, object value, string exitCodeFile)
        {
            bool done = false;
            using (var unitOfWork = new DevExpress.Xpo.UnitOfWork())
            {
                XPOActivity activity = XPOExtension.GetActivityByTaskID(unitOfWork, elledexID);
                if (activity.IsNotNull())
                {
                    ActivityItem item = OutlookController.GetActivityItemFromOlTask(activity.EntryID, null, true, activity.GetStoreID());
                    if (SetProperty(item, name, value))
                    {
                        OutlookController.SaveActivityItem(item);
                        done = true;
                    }
                }
                else
                {
                    XPOContact contact = unitOfWork.GetContactByContactID(elledexID);
                    if (contact.IsNotNull())
                    {
                        ContactItem item = OutlookController.GetContactItemFromOlContact(contact.EntryID, contact.GetStoreID());
                        if (SetProperty(item, name, value))
                        {
                            OutlookController.SaveContactItem(item);
                            done = true;
                        }
                    }
                }
            }
            if (exitCodeFile.IsNotEmpty()) File.WriteAllText(exitCodeFile, done ? "0" : "1");
        }

        private static bool SetProperty(object item, string name, object value)
        {
            var property = item?.GetType().GetProperty(name);
            if (property is null || !property.CanWrite) return false;
            property.SetValue(item, value is null ? null : System.Convert.ChangeType(value, System.Nullable.GetUnderlyingType(property.PropertyType) ?? property.PropertyType));
            return true;
        }

        private static void AddToActivity(bool createNewActivity, ContactItem contact, string oiTaskID, bool showActivity, System.Action<ActivityItem> add, string companyName = null)
        {
            ActivityItem activity;
            if (oiTaskID.IsNotEmpty())
            {
                using (var unitOfWork = new DevExpress.Xpo.UnitOfWork())
                {
                    XPOActivity xpoActivity = XPOExtension.GetActivityByTaskID(unitOfWork, oiTaskID);
                    activity = xpoActivity.IsNull() ? null : OutlookController.GetActivityItemFromOlTask(xpoActivity.EntryID, null, true, xpoActivity.GetStoreID());
                }
            }
            else if (createNewActivity)
            {
                activity = ActivityFormController.CreateActivityItem();
                if (activity.IsNotNull() && contact.IsNotNull()) activity.ContactItem = contact;
            }
            else
            {
                activity = PickActivity(companyName);
            }
            if (activity.IsNull()) return;
            add(activity);
            OutlookController.SaveActivityItem(activity);
            if (showActivity) ActivityFormController.ShowForm(activity.EntryID, activity);
        }

        /// <summary>The task list as a dialog; the activity focused when it closes with OK.</summary>
        private static ActivityItem PickActivity(string companyName)
        {
            using (var form = new ViewsForm(ViewType.TasksEMail, true) { Text = STR_SelectActivity })
            {
                if (companyName.IsNotEmpty()) form.GridViewMain.FindFilterText = companyName;
                form.BarButtonItemAddressbookSelectionApply.ItemClick += (s, e) => form.DialogResult = DialogResult.OK;
                if (form.ShowDialog() != DialogResult.OK) return null;
                XPOActivity activity = form.GridViewMain.GetXPObjectFromGridViewRowHandle<XPOActivity>(form.GridViewMain.FocusedRowHandle, form.UnitOfWork1);
                return activity.IsNull() ? null : OutlookController.GetActivityItemFromOlTask(activity.EntryID, null, true, activity.GetStoreID());
            }
        }
    }
}
