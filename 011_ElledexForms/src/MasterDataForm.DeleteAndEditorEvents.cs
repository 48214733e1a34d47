/*
 * Handles grid events on the master-data form. It filters a lookup editor's popup by the focused
 * row's selection string, deletes selected rows according to the binding source's DataMember, and
 * guards edits to category shortcut keys and to status Outlook mappings. Categories are flagged
 * IsDeleted instead of being removed. The two editor handlers read and reset the sender's edit
 * value through late binding, then refresh GridViewMain so the grid shows the corrected value.
 */
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraGrid.Views.Grid;
using Elledex.Core;
using Elledex.Core.Items;
using static Elledex.Core.Items.MasterData;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using PGK.Extensions;
using System;
using System.Linq;
using System.Windows.Forms;
using Elledex.Core.OutlookHelper;
using PostSharp.Patterns.Diagnostics;

namespace Elledex.Forms
{
    public partial class MasterDataForm : DevExpress.XtraBars.Ribbon.RibbonForm
    {
        [LogTimeElapsed]
        private void RepositoryItemGridLookUpEdit_Popup(object sender, EventArgs e)
        {
            GridLookUpEdit gridLookupEdit = (GridLookUpEdit)sender;
            // Clears any column filter left from an earlier popup before the new filter is
            // applied.
            gridLookupEdit.Properties.View.ClearColumnsFilter();

            // For a focused field name "A.B" this yields "A", so the sibling column
            // "A.SelectionString" of the focused row supplies the filter value.
            string parentSelectionField = GridViewMain.FocusedColumn.FieldName.GetBefore(".");
            string selectionValue = Conversions.ToString(GridViewMain.GetRowCellValue(GridViewMain.FocusedRowHandle, GridViewMain.Columns[$"{parentSelectionField}.SelectionString"]));

            Utils.SetIndexGridLookUpEditFilter(gridLookupEdit, selectionValue, false, true);
        }


        [LogTimeElapsed]
        private void DeleteSelectedEntries(GridView view)
        {
            try
            {
                if (MasterDataBindingSource.DataMember == "Categories")
                {
                    // Outlook Kategorien werden als IsDeleted Markiert, somit an dieser Stelle nicht mehr im 'MasterData' vorhanden!
                    view.BeginDataUpdate();
                    // Between BeginDataUpdate and EndDataUpdate the view defers refreshing while
                    // each selected category is flagged.
                    var rows = view.GetSelectedRows();
                    for (int i = 0, loopTo = rows.Length - 1; i <= loopTo; i++)
                    {
                        var handle = rows[i];
                        ((Elledex.Core.Items.MasterData.Category)view.GetRow(handle)).IsDeleted = true;
                    }

                    view.EndDataUpdate();
                    // Refits column widths after the flagged rows have changed.
                    view.BestFitColumns();
                }
                else if (MasterDataBindingSource.DataMember == "States")
                {
                    var rows = view.GetSelectedRows();
                    // All selected rows are checked before anything is deleted, so one protected
                    // status in the selection cancels the deletion of every row.
                    for (int i = 0, loopTo1 = rows.Length - 1; i <= loopTo1; i++)
                    {
                        var handle = rows[i];
                        if (((Elledex.Core.Items.MasterData.Status)view.GetRow(handle)).ID < 5)
                        {
                            this.ShowMsgBox("Standard-Stati (ID < 5) können nicht gelöscht werden!");
                            return;
                        }
                    }

                    view.DeleteSelectedRows();
                }
                else
                {
                    // Any other list has its selected rows removed from the view directly.
                    view.DeleteSelectedRows();
                }
            }
            catch (Exception ex)
            {
                // Any exception from the deletion is shown to the user instead of being passed on
                // to the event caller.
                ex.Show("");
            }
        }

        [LogTimeElapsed]
        private void RepositoryItemImageComboBoxShortcutKeys_EditValueChanged(object sender, EventArgs e)
        {
            // The sender's edit value is read by late binding. A value of 0 means no shortcut, so
            // the duplicate search is skipped.
            if (Operators.ConditionalCompareObjectNotEqual(NewLateBinding.LateGet(sender, null, "editvalue", new object[] {}, null, null, null), 0, false)) // 0 = kein Tastenkürzel
            {
                foreach (var c in MasterData.Categories)
                {
                    // The loop breaks after the first category already holding this key, so at
                    // most one conflicting category is handled.
                    if (Operators.ConditionalCompareObjectEqual(c.ShortcutKey, NewLateBinding.LateGet(sender, null, "editvalue", new object[] {}, null, null, null), false))
                    {
                        var result = this.ShowMsgBox($"Tastenkürzel wurde schon mit der Kategorie '{c.Name}' ausgewählt!{"\r\n"}{"\r\n"}Möchten Sie die Tastenkombination nun dieser Kategorie zuweisen?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation);
                        if (result == DialogResult.Yes)
                        {
                            // Yes frees the key on the other category and passes that category to
                            // OutlookController. No resets the editor to 0, so the edited row ends
                            // up without a shortcut.
                            c.ShortcutKey = 0;
                            OutlookController.ModifyShortcutCategorie(c);
                        }
                        else
                        {
                            NewLateBinding.LateSet(sender, null, "editvalue", new object[] { 0 }, null, null);
                        }

                        GridViewMain.RefreshData();
                        break;
                    }
                }
            }
        }

        [LogTimeElapsed]
        private void RepositoryItemImageComboBoxStatusOL_EditValueChanged(object sender, EventArgs e)
        {
            var view = (GridView)MasterDataGridControl.MainView;

            // The first selected row is taken as the status being edited.
            int rowHandle = view.GetSelectedRows().First();
            var status = (Status)view.GetRow(rowHandle);

            if (status.ID < 5) // Bei Default Stati darf Outlook-Status nicht verändert werden!
            {
                this.ShowMsgBox($"Bei Standard-Stati (ID < 5) kann der Outlook Status nicht verändert werden." +
                             $"{"\r\n"}" +
                             $"{"\r\n"}" +
                             $"Legen Sie einen neuen Status an um eine eigene Zuordnung vornehmen zu können.");

                // For a protected status the editor's value is overwritten with the status ID and
                // the grid is refreshed, so the user's choice is not kept.
                NewLateBinding.LateSet(sender, null, "editvalue", new object[] { status.ID }, null, null);
                GridViewMain.RefreshData();
            }
        }
    }
}
