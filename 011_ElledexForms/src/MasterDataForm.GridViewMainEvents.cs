/*
 * Event handlers for the main grid of the master-data form, whose behaviour depends on which list
 * MasterDataBindingSource.DataMember currently binds. For "Categories", a confirmed toolbar click
 * deletes the selected rows and right-clicks open a category popup menu. Each row is 20 pixels
 * high, and the focused row grows when the edit field is set. Edits to the Name column are checked
 * for a trailing colon and, for "States", warn about standard IDs.
 */
using System;
using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraBars;
using DevExpress.XtraEditors;
using DevExpress.XtraGrid.Views.Base;
using DevExpress.XtraGrid.Views.Grid;
using Elledex.Core;
using Elledex.Core.Items;

namespace Elledex.Forms
{
    public partial class MasterDataForm
    {
        private void BarButtonItemDeleteCategories_ItemClick(object sender, ItemClickEventArgs e)
        {
            try
            {
                // The && short-circuits, so the confirmation dialog only appears when categories
                // are bound, and rows are deleted only on Yes; the prompt shows the current
                // selected-row count.
                if (MasterDataBindingSource.DataMember == "Categories" && ControlExtension.ShowMsgBox("Beachten Sie, dass Kategorien vor dem entgültigen Löschen erst einige Tage als 'Zu Löschen' markiert sein sollten." + "\r\n" + "Damit kann sichergestellt werden, dass auf den Clients nicht mehr verwendete Elledex Kategorien aus der" + "\r\n" + "Outlook Haupt-Kategorienliste entfernt werden." + "\r\n\r\n" + $"Wollen Sie wirklich {GridViewMain.SelectedRowsCount} markierte Kategorien löschen?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) == System.Windows.Forms.DialogResult.Yes)
                    GridViewMain.DeleteSelectedRows();
            }
            catch (Exception ex)
            {
                ex.Show();
            }
        }

        private void GridViewMain_PopupMenuShowing(object sender, DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs e)
        {
            try
            {
                if (MasterDataBindingSource.DataMember == "Categories")
                {
                    // e.Point is relative to the grid control, so it is converted to screen
                    // coordinates before showing the menu.
                    PopupMenuCategories.ShowPopup(MasterDataGridControl.PointToScreen(e.Point));
                }
            }
            catch (Exception ex)
            {
                ex.Show();
            }
        }

        private void GridViewMain_CalcRowHeight(object sender, RowHeightEventArgs e)
        {
            try
            {
                var view = (GridView)sender;
                if (e.RowHandle == view.FocusedRowHandle && edit.IsNotNull())
                {
                    // Height grows with the edit's line count, e.g. 3 lines give 3 * 20 + 100 =
                    // 160 pixels.
                    e.RowHeight = (edit.Lines.Count() * 20) + 100;
                }
                else
                {
                    e.RowHeight = 20;
                }
            }
            catch (Exception ex)
            {
                ex.Show();
            }
        }

        private void GridViewMain_CellValueChanged(object sender, CellValueChangedEventArgs e)
        {
            try
            {
                string str = e.Value as string;
                // The field name is matched case-insensitively; writing the shortened value back
                // through SetRowCellValue raises this handler again with the new value.
                if (e.Column.FieldName.EqualsAny(StringComparison.CurrentCultureIgnoreCase, "Name") && str.Trim().EndsWith(":"))
                {
                    this.ShowMsgBox("Ein \":\" am Ende ist nicht zulässig!");
                    GridViewMain.SetRowCellValue(e.RowHandle, e.Column, str.Remove(str.Length - 1));
                }

                // Only a warning is shown; the renamed standard status is kept.
                if (e.Column.FieldName.EqualsAny(StringComparison.CurrentCultureIgnoreCase, "Name") && MasterDataBindingSource.DataMember == "States" && ((MasterData.Status)MasterDataGridControl.MainView.GetRow(e.RowHandle)).ID < 5)
                {
                    this.ShowMsgBox("Bei Standard-Stati (ID < 5) sollte der Name nicht verändert werden." + "\r\n\r\n" + "Legen Sie einen neuen Status an um eine eigene Zuordnung vornehmen zu können.");
                }
            }
            catch (Exception)
            {
            }
        }
    }
}
