using PGK.Extensions;
namespace Elledex.Forms
{
    using System;
    using System.ComponentModel;
    using System.Linq;
    using System.Windows.Forms;
    using DevExpress.Data.Filtering;
    using DevExpress.Data.Linq;
    using DevExpress.Xpo;
    using DevExpress.XtraBars.Docking2010;
    using DevExpress.XtraBars.Docking2010.ViewInfo;
    using DevExpress.XtraEditors;
    using DevExpress.XtraGrid;
    using DevExpress.XtraGrid.Columns;
    using DevExpress.XtraGrid.Views.Grid;
    using Elledex;
    using Elledex.Core;
    using Elledex.Core.Configuration;
    using static Elledex.Core.Configuration.Config;
    using Elledex.Core.Items;
    using Elledex.Core.OutlookHelper;
    using Elledex.Enums;

    public partial class ContactForm
    {
        // --------------------------------------------------------------------------------
        // Subs for event handling
        // --------------------------------------------------------------------------------
        private void BarButtonItemDelete_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            // Delete the contact by outlook identifier
            if (Elledex.Core.ControlExtension.ShowMsgBox((System.Windows.Forms.IWin32Window)this, "Möchten Sie den Kontakt wirklich löschen?", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question, System.Windows.Forms.MessageBoxDefaultButton.Button2) == System.Windows.Forms.DialogResult.Yes)
            {
                // The form stays open when deletion fails, so the user still sees the contact.
                if (Elledex.Core.OutlookHelper.OutlookController.DeleteOutlookItemAndXPOObject(this.EntryID))
                {
                    // Set before closing so the close logic treats the window as finished rather
                    // than asking about unsaved changes to a contact that no longer exists.
                    this.flagSaveAndClose = true;
                    this.Close();
                }
            }
        }
        
        private void BarButtonItemHistory_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            // Errors while showing the history are swallowed, so the editing window stays usable.
            try
            {
                // The using block disposes the history form once its modal dialog closes.
                using (var frmHistory = new HistoryForm())
                {
                    // The history field will be displayed in the history form
                    frmHistory.MemoEditHistory.Text = this.ContactItem.AdrHistorie;
                    // Show form
                    frmHistory.ShowDialog(this);
                }
            }
            catch (System.Exception)
            {
            }
        }
        
        /// <summary>
        /// Creates a contact person in the given folder, copies this organization's fields into it
        /// and opens it in a new form; any failure is shown as an error instead of propagating.
        /// </summary>
        private void CreateNewAP(Elledex.Core.Configuration.Config.OutlookConfig.OLFolderConfig folder)
        {
            try
            {
                // First create new contact in the given folder
                var newItem = ContactFormController.CreateContactItem(folder);
                // If contact was created
                if ((newItem != null))
                {
                    // Copy organization fields from the current AG to new AP
                    ContactExtensions.SetContactAPFields(newItem, this.ContactItem);
                    // Show contact form with new contact
                    ContactFormController.ShowForm("", newItem);
                }
            }
            catch (System.Exception ex)
            {
                // Error occured during creation of contact - will be displayed
                Elledex.Core.Common.ShowError(ex, true, "");
            }
        }
        
        private void _ContactItem_PropertyChanged(object sender, System.ComponentModel.PropertyChangedEventArgs e)
        {
            switch (e.PropertyName)
            {
                // INFO: If the title is changed then it has to be considered in the company name field too
                case "Title":
                case "TitleAcademic":
                case "FirstName":
                case "LastName":
                case "Department":
                case "OfficeLocation":
                case "CompanyName":
                case "SelectedMailingAddress":
                    
                    // The listed names and the selected mailing address feed the composed company
                    // name and the search index, so a change to any of them must refresh both;
                    // other properties are ignored here.
                    ContactItem.BeginEdit();
                        // If the name has changed then the back-reference to the
                        //  organization name is changed too

                        if (Microsoft.VisualBasic.CompilerServices.Operators.CompareString(e.PropertyName, "SelectedMailingAddress", false) != 0)
                        {
                            // The composed company name is rebuilt for every listed property
                            // except the mailing address, which only needs the index refresh
                            // below.
                            ContactItem.SetCompanyNameTotal(1);
                        }
                                // The index is refreshed for every listed property, including the
                                // mailing address, so search stays in step with the edited fields.
                                Utils.SetContactNameToIndex(ElledexItemFormLayoutControl, ContactItem);
                        break;
            }
        }
    }
}
