/*
 * Binds one contact collection to both the Snap mail-merge document and the grid. It then copies
 * the grid's focused row, filter and sort order into the Snap mail-merge options, so the merged
 * records follow what the user does in the grid.
 */
using PGK.Extensions;
using System;
using System.Linq;

namespace Elledex.Forms
{

public partial class MailMergeForm :
    DevExpress.XtraBars.Ribbon.RibbonForm
{

    private void InitDataSource()
    {
        // Both controls share the same collection object, which lets grid row handles serve as
        // Snap record indexes.
        SnapControl1.DataSources.Add(DefaultDataSourceName, this.XpCollectionContacts);
        GridControl1.DataSource = this.XpCollectionContacts;
    }

    private void GridView1_FocusedRowChanged(object sender, DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs e)
    {
        // Group rows are skipped because their handles do not point to a data record.
        if (!GridView1.IsGroupRow(GridView1.FocusedRowHandle))
            this.SnapControl1.Options.SnapMailMergeVisualOptions.CurrentRecordIndex = GridView1.FocusedRowHandle;
    }

    private void GridView1_ColumnFilterChanged(object sender, EventArgs e)
    {
        // Copies the grid's active filter expression so the merge uses the same subset of
        // contacts.
        SnapControl1.Options.SnapMailMergeVisualOptions.FilterString = GridView1.ActiveFilterString;
    }

    private void GridView1_EndSorting(object sender, EventArgs e)
    {
        try
        {
            // notSorting stays true only while the Snap sort list is rebuilt, and the finally
            // block resets it even if the rebuild throws.
            notSorting = true;

            // Clearing first means the Snap sort list is replaced, not appended to, and takes the
            // grid's current sort columns in the grid's order.
            SnapControl1.Options.SnapMailMergeVisualOptions.Sorting.Clear();
            SnapControl1.Options.SnapMailMergeVisualOptions.Sorting.AddRange(GridView1.SortInfo.Select(sortInfo => new DevExpress.Snap.Core.API.SnapListGroupParam(sortInfo.Column.FieldName, sortInfo.SortOrder), true).ToArray());
        }
        finally
        {
            notSorting = false;
        }
    }
}
}
