/*
 * Lets the user pick a contact from a popup grid and writes a name-based index value for that
 * contact into the company index editor. It also stores the contact's company name, last name and
 * the contact itself on FileNameOptions. A double-click on the grid calls
 * GetSelectedContactFromView, which reads the focused row. When that row has an Outlook entry ID,
 * it passes the ID and the store ID to SetContactNameToIndex. That method acts only when the
 * configured IndexIsFirma is above zero. It raises flagWriteIndexIsFirma while it sets the editor
 * value, then validates the editor and calls WriteValues.
 */
using System;
using System.Windows.Forms;
using DevExpress.XtraEditors;
using Elledex.Core;
using static Elledex.Core.Documents;
using Elledex.Core.Items;
using Elledex.Core.OutlookHelper;
using PostSharp.Patterns.Diagnostics;
using PGK.Extensions;

namespace Elledex.Forms
{
    public partial class FileCreationForm : DevExpress.XtraEditors.XtraForm
    {
        [Log]
        private void GetSelectedContactFromView()
        {
            try
            {
                XPOContact firstFoundedContact = PopupGridViewContacts.GetXPObjectFromGridViewFocusedRow<XPOContact>(UnitOfWork1);
                // With no focused contact, the editor text goes back to its value from before
                // editing and the method ends, but the finally block still closes an open popup.
                if (firstFoundedContact.IsNull())
                { IndexIsFirmaPopupContainerEdit.Text = IndexIsFirmaPopupContainerEdit.OldEditValue?.ToString(); ; return; }
                if (firstFoundedContact.EntryID.IsNotEmpty())
                    SetContactNameToIndex(firstFoundedContact.EntryID, firstFoundedContact.GetStoreID());

            }
            catch (Exception ex)
            {
                Common.ShowError(ex, true);
            }
            finally
            {
                if (PopupContainerControlContacts.OwnerEdit.IsNotNull())
                    if (PopupContainerControlContacts.OwnerEdit.IsPopupOpen)
                        PopupContainerControlContacts.OwnerEdit.ClosePopup();
                // Clearing the find filter leaves the grid unfiltered for the next time the popup
                // opens.
                PopupGridViewContacts.ApplyFindFilter("");
            }
        }

        [Log]
        private void PopupGridViewContacts_DoubleClick(object sender, EventArgs e)
        {
            GetSelectedContactFromView();
        }

        [Log]
        private void SetContactNameToIndex(string eid, string sid)
        {

            try
            {
                if(Common.OIConfig.Documents.IndexIsFirma>0)
                {
                    PopupContainerEdit ce = IndexIsFirmaPopupContainerEdit;
                    try
                    {
                        ContactItem ci = OutlookController.GetContactItemFromOlContact(eid, sid);
                        if (ci.IsNull())
                            return;

                        // The flag stays set through validation and WriteValues and is cleared in
                        // the outer finally, even when an exception is shown.
                        flagWriteIndexIsFirma = true;
                        ce.EditValue = ci.GetContactNameIndexValue(Common.OIConfig.Documents.IndexIsFirma, (int)Common.OIConfig.Documents.IndexIs);
                        FileNameOptions.CompanyName = ci.CompanyName;
                        FileNameOptions.LastName= ci.LastName;
                        FileNameOptions.Contact = ci;
                    }
                    finally
                    {
                        // Validation and WriteValues run even when the contact lookup returns null
                        // or throws.
                        ce.DoValidate(PopupCloseMode.Normal);
                        WriteValues();
                    }
                }
            }
            catch(Exception ex)
            {
                Common.ShowError(ex, true); 
            }
            finally
            {
                flagWriteIndexIsFirma = false;
            }
            
        }

        #region Formevents

        [Log]
        private void FileCreationForm_FormClosed(object sender, FormClosedEventArgs e)
        {
            try
            {
                // Errors while releasing the binding source are swallowed, so the splash screen
                // command in the finally block still runs.
                MasterDataBindingSource.DataSource = null;
                MasterDataBindingSource.Dispose();
            }
            catch { }
            finally
            {
                DevExpress.XtraSplashScreen.SplashScreenManager.Default?.SendCommand(ProgressWaitForm.WaitFormCommand.ChangeTopLevel, true);
            }

        }

        #endregion
    }
}
