/*
 * Handlers for the ribbon's form-design buttons on the contact form publish the current layout,
 * open layout customization, or restore the default layout after a prompt. AddUserProperties makes
 * sure the contact item has a user-properties table and builds controls for it in the dedicated
 * user-properties layout and, when a saved layout file exists, in the main item layout. It then
 * accepts the table's changes, so the freshly loaded values form the baseline.
 * UserPropertiesTableHasChanged later compares against that baseline to report edits.
 */
using Elledex.Core;
using PGK.Extensions;
using System;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using Elledex.Core.Items;
using DevExpress.XtraBars;
using DevExpress.XtraEditors.DXErrorProvider;
using DevExpress.XtraLayout;
using PostSharp.Patterns.Diagnostics;
using DevExpress.XtraLayout.Utils;
using DevExpress.XtraRichEdit.Export;
using Elledex.Enums;
using static PGK.Extensions.ObjectExtensions;
using DevExpress.XtraLayout.Helpers;
using DevExpress.XtraEditors;

namespace Elledex.Forms
{
    public partial class ContactForm : DevExpress.XtraBars.Ribbon.RibbonForm, IValidateChildrenWorkaround
    {

        private void BarButtonItemPublishForm_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            // Saves the main item layout as the contact form design.
            Utils.SaveFormDesign(ElledexItemFormLayoutControl, Utils.FormDesignType.Contact, true);
        }

        private void BarButtonItemCustomizeOrgDesign_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            try
            {
                // Abhängigkeiten des Formulars werden gelöscht werden, daher muss das Formular danach sofort geschlossen werden.
                Close();

                // Wenn Formular nicht geöffnet wird sondern nur die Properties wird Formular nach der Bearbeitung dispose. Dann muss also 
                // neues Formular erstellt werden, um die akutelle Vorgabe zu beötigen.
                if (IsDisposed)
                    ContactFormController.ShowFormForCustomize();
                else
                    ElledexItemFormLayoutControl.ShowCustomizationForm();
            }
            catch (Exception ex)
            {
                // Any failure while closing or opening customization is caught here, so the click
                // handler does not throw.
                ex.Show();
            }
        }

        private void BarButtonItemCustomizeUndo_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            // The default layout is restored only when AskForSaveFormDesign returns true.
            if (Utils.AskForSaveFormDesign(ElledexItemFormLayoutControl, Utils.FormDesignType.Contact))
            {
                ElledexItemFormLayoutControl.RestoreDefaultLayout();
            }
        }

        void AddUserProperties()
        {
            // A missing table is replaced by a new one from GetUserPropertiesTable, so the
            // controls below always have a table to bind to.
            if (ContactItem.UserProperties.IsNull()) { ContactItem.UserProperties = Elledex.Core.UserPropertiesExtension.GetUserPropertiesTable(); }

            if (ContactItem.IsNotNull() && ContactItem.UserProperties.IsNotNull())
            {
                UserPropertiesLayoutControlHelper.AddUserPropertiesControls(ContactItem.UserProperties, LayoutControlUserProperties, false, false);

                // Without a saved layout file, the main item layout gets no user-property controls
                // and only the dedicated layout shows them.
                if (System.IO.File.Exists(FormLayoutPath))
                {
                    UserPropertiesLayoutControlHelper.AddUserPropertiesControls(ContactItem.UserProperties, ElledexItemFormLayoutControl, true, false);
                }

                ((System.Data.DataTable)ContactItem.UserProperties).AcceptChanges();
            }
        }

        bool UserPropertiesTableHasChanged()
        {
            bool userPropertiesChanged = default;

            // A missing item or table counts as unchanged, so the method returns false instead of
            // failing.
            if (ContactItem.IsNotNull() && ContactItem.UserProperties.IsNotNull() && ContactItem.UserProperties.HasChanged())
            {
                userPropertiesChanged = true;
            }
            else
            {
                userPropertiesChanged = false;
            }

            return userPropertiesChanged;
        }
    }
}
