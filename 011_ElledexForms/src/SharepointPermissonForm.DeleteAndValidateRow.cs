/*
 * Removes the focused SharePoint permission from the grid and fills in row data during grid
 * validation. The delete handler reads the permission list behind the binding source and collects
 * every entry that shares the focused row's PermissionID. It shows a wait form, calls
 * DropSharepointLink for each collected entry, removes it from the list and then rebinds the grid.
 * When a row is validated and has a contact ID but no e-mail, the address is looked up from the
 * contact.
 */
using PGK.Extensions;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraSplashScreen;
using Elledex.Core;
using Elledex.Core.Items;
using static Elledex.Core.APIOI;

namespace Elledex.Forms
{
    public partial class SharepointPermissonForm : DevExpress.XtraBars.Ribbon.RibbonForm
    {
        private void BarButtonItemDeleteRow_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            try
            {
                var BindingItems = (List<PermissionSharepoint>)BindingSourcePerMissonsSharepoint.DataSource;
                var PermissionID = GridViewMain.GetRowCellValue(GridViewMain.FocusedRowHandle, colPermissionID);

                // Matching is done on the string form, so several entries can share one ID; a null
                // focused ID matches nothing and leads to the "select a permission" message.
                var SelectedItems = BindingItems.Where(x => PermissionID != null && PermissionID.ToString() == x.PermissionID?.ToString()).ToArray();
                SplashScreenManager.ShowForm(this, typeof(ProgressWaitForm), false, true, false);
                SplashScreenManager.Default?.SendCommand(ProgressWaitForm.WaitFormCommand.ChangeVisibilityProgressbar, false);
                SplashScreenManager.Default?.SetWaitFormCaption("Die aktuelle Freigabe wird aufgehoben.");
                SplashScreenManager.Default?.SetWaitFormDescription("Die Wartezeit ist abhängig von der Antwortzeit des Sharepoint-Servers.");

                // If several entries match but the ID text is blank, this test fails and the final
                // else drops only the first match.
                if (SelectedItems.Count() > 1 && PermissionID?.ToString().IsNotEmptyOrWhiteSpace() == true)
                {
                    // Declining returns early; the finally block still closes the wait form.
                    if (this.ShowMsgBox($"Wenn Sie diese Freigabe aufheben, werden auch die folgenden Freigaben aufgehoben:{"\r\n".Repeat(2)}{SelectedItems.Select(x => x.PermissionID, true).ConcatWith("\r\n", "")}{"\r\n".Repeat(2)}Möchten Sie fortfahren?", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) == DialogResult.No)
                        return;
                    SelectedItems.ForEach(x =>
                    {
                        DropSharepointLink(Path, x.EMail, x.WebURL);
                        BindingItems.Remove(x);
                    });
                    ValidateAndCloseEditor();
                }
                else if (SelectedItems.Count() == 0)
                {
                    this.ShowMsgBox("Bitte wählen Sie eine Freigabe aus die Sie aufheben möchten.");
                    return;
                }
                else
                {
                    var SelectedItem = SelectedItems[0];
                    DropSharepointLink(Path, SelectedItem.EMail, SelectedItem.WebURL);
                    BindingItems.Remove(SelectedItem);
                }
                // Setting null before reassigning the same list instance makes the binding source
                // reset, so removed rows disappear from the grid.
                BindingSourcePerMissonsSharepoint.DataSource = null;
                BindingSourcePerMissonsSharepoint.DataSource = BindingItems;
            }
            catch (Exception ex)
            {
                ex.Show("");
            }
            finally
            {
                SplashScreenManager.CloseForm(false);
            }
        }

        private void GridViewMain_InvalidRowException(object sender, DevExpress.XtraGrid.Views.Base.InvalidRowExceptionEventArgs e)
        {
            // NoAction suppresses the grid's default reaction to an invalid row.
            e.ExceptionMode = DevExpress.XtraEditors.Controls.ExceptionMode.NoAction;
        }

        private void GridViewMain_ValidateRow(object sender, DevExpress.XtraGrid.Views.Base.ValidateRowEventArgs e)
        {
            var EMail = GridViewMain.GetRowCellValue(e.RowHandle, colEMail);
            var OIContactID = GridViewMain.GetRowCellValue(e.RowHandle, colOIContactID);
            // The lookup runs only when the e-mail is null, not when it is empty, and only when
            // the contact ID is non-blank.
            if (EMail is null && OIContactID?.ToString().IsNotEmptyOrWhiteSpace() == true)
            {
                using (var Session = UnitOfWorkExtensions.CreateUnitOfWork())
                {
                    // If no contact is found, null is written back to the e-mail cell.
                    EMail = Session.GetContactByContactID(OIContactID.ToString())?.Email1Address;
                    GridViewMain.SetRowCellValue(e.RowHandle, colEMail.FieldName, EMail);
                }
            }
        }
    }
}
