/*
 * Manages the form's lifetime around its main grid. When the form is shown, it restores saved
 * window and grid layouts, prepares the grid and switches to signing mode when Signius is set. On
 * closing, it saves those layouts unless a reset was requested, then commits any pending cell
 * edit. The resetWindowSettings flag links the reset button, signing mode and closing. The isShown
 * flag decides when editing rules apply.
 */
using PGK.Extensions;
using DevExpress.Xpo;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Grid;
using Elledex.Core;
using System;
using System.Windows.Forms;

namespace Elledex.Forms
{
    public partial class SharepointPermissonForm : DevExpress.XtraBars.Ribbon.RibbonForm
    {
        private void SharepointLinkForm_Shown(object sender, EventArgs e)
        {
            FormSettingsExtensions.LoadFormSettings(this);

            GridViewMain.RestoreLayoutFromXml();

            // Sicher sein das kein Edit Control angepasstes Layout überschrieben wird
            RepositoryItemSearchLookUpEditContact.View.RestoreLayoutFromXml();
            GridViewMain.SetDefaultOptions();
            Utils.LoadGridLookUpEditView(Controls);
            GridViewMain.ExpandAllGroups();
            isShown = true;
            // Signing mode sets resetWindowSettings so that closing does not save a layout in
            // which columns were hidden for signing.
            if (Signius)
            {
                resetWindowSettings = true;
                Text = "Unterschreiben";
                BarButtonItemOK.Caption = "Unterschreiben";
                BarButtonItemShowOnline.Visibility = DevExpress.XtraBars.BarItemVisibility.Never;
                colCanWrite.Visible = false;
                colEMail.Visible = false;
                colCanRead.Caption = "►";
            }
            RibbonPageGroupSignius.Visible = Signius;
            BarStaticItemSkippedContacts.SetVisibility(SkippedContactsDisplay);
        }

        private void SharepointLinkForm_FormClosing(object sender, FormClosingEventArgs e)
        {
            // Saving is skipped after a reset, so the deleted layout files stay deleted until the
            // next open.
            if (!resetWindowSettings)
            {
                FormSettingsExtensions.SaveFormSettings(this);
                GridViewMain.SaveLayoutToXml(true, "", false, false);
                RepositoryItemSearchLookUpEditContact.View.SaveLayoutToXml(true, "", false, false);
            }

            // Commits the value still in an open cell editor before the form closes.
            ValidateAndCloseEditor();
            ValidateChildren();
            Utils.RemoveHandlerGridLookUpEditView(Controls);
        }


        private void BarButtonItemResetWindow_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            FormSettingsExtensions.DeleteFormSettingsFile(this);
            GridViewMain.DeleteLayoutFile();
            RepositoryItemSearchLookUpEditContact.View.DeleteLayoutFile();
            // Without this flag, FormClosing would write the layout files again straight after
            // they were deleted.
            resetWindowSettings = true;
            this.ShowMsgBox("Das Layout wird beim nächsten Öffnen zurückgesetzt");
        }

        private void ValidateAndCloseEditor()
        {
            // Any exception from committing the edit is swallowed, so closing goes on.
            try
            {
                GridViewMain.ValidateEditor();
                GridViewMain.CloseEditor();
                GridViewMain.RefreshData();
                GridViewMain.UpdateCurrentRow();
            }
            catch (Exception)
            {
            }
        }

        private void GridViewMain_ShowingEditor(object sender, System.ComponentModel.CancelEventArgs e)
        {
            // Until the Shown handler sets isShown, no editor is blocked.
            if (isShown)
            {
                try
                {
                    var selrow = (Core.APIOI.PermissionSharepoint)GridViewMain.GetRow(GridViewMain.FocusedRowHandle);

                    // Read-only rows block every editor. The MDBUserName column is always blocked.
                    // The OIContactID column is blocked once the row has a contact ID or a user
                    // name.
                    if (selrow?.ReadOnlyInt ?? false)
                    {
                        e.Cancel = true;
                    }
                    else if (GridViewMain.FocusedColumn == colMDBUserName || (GridViewMain.FocusedColumn == colOIContactID && ((selrow?.OIContactID.IsNotEmptyOrWhiteSpace() ?? false) || (selrow?.MDBUserName.IsNotEmptyOrWhiteSpace() ?? false))))
                        e.Cancel = true;
                }
                catch (Exception ex)
                {
                    // Errors are saved, and the editor is not cancelled.
                    ex.Save();
                }
            }
        }
    }
}
