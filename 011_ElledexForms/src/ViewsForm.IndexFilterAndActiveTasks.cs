/*
 * Filters the grid's two index columns by the values typed into two bar edit items, and switches a
 * status filter on or off that keeps only rows whose Status is not 2. Both index handlers read
 * their sender's EditValue and pass it, with their own column, to one shared helper that either
 * clears that column's filter or sets an equality filter. Errors in the index helper are shown to
 * the user, while errors in the status filter are swallowed.
 */
using System;
using System.Data;
using DevExpress.XtraBars;
using DevExpress.XtraEditors;
using Elledex.Core;
using Elledex.Enums;

namespace Elledex.Forms
{
    public partial class ViewsForm
    {

        private void BarEditItemIndex2_EditValueChanged(object sender, EventArgs e)
        {
            // EditValue is read by reflection, so any sender with that property works; a missing
            // property or a null value becomes an empty string through Convert.ToString, which
            // clears the filter.
            IndexChanged(colIndex2, Convert.ToString(sender.GetType().GetProperty("EditValue")?.GetValue(sender, null)));
        }

        private void BarEditItemIndex1_EditValueChanged(object sender, EventArgs e)
        {
            IndexChanged(colIndex1, Convert.ToString(sender.GetType().GetProperty("EditValue")?.GetValue(sender, null)));
        }

        private static void IndexChanged(DevExpress.XtraGrid.Columns.GridColumn colIndex, string value)
        {
            try
            {
                if (string.IsNullOrEmpty(value))
                {
                    colIndex.ClearFilter();
                }
                else
                {
                    // Single quotes are doubled so the value stays one literal in the criteria
                    // string, e.g. O'Neil becomes [Field] = 'O''Neil'.
                    colIndex.FilterInfo = new DevExpress.XtraGrid.Columns.ColumnFilterInfo($"[{colIndex.FieldName}] = '{value.Replace("'", "''")}'");
                }
            }
            catch (Exception ex)
            {
                Common.ShowError(ex, true, "");
            }
        }

        private void SetActiveTasks(bool activateTasks)
        {
            try
            {
                if (activateTasks)
                {
                    colStatusOL.FilterInfo = new DevExpress.XtraGrid.Columns.ColumnFilterInfo("[Status] <> 2");
                }
                else
                {
                    // Clearing the filter shows all rows again, including those with Status 2.
                    colStatusOL.ClearFilter();
                }
            }
            catch (DevExpress.Data.Filtering.Exceptions.InvalidPropertyPathException)
            {
                // do nothing
            }
            catch (Exception)
            {
                // do nothing
            }
        }
    }
}
