/*
 * Loads the preview panel from whichever row is focused in the activity-entries grid or the search
 * grid. Grid events do not load directly; each passes a delegate to throttlePreview.Process. The
 * panel is loaded only while DockPanelPreview is visible, unless the load is forced.
 */
using Elledex.Forms;
using System;
using System.Diagnostics;
using System.Windows.Forms;
using DevExpress.Data;
using DevExpress.Data.Filtering;
using DevExpress.LookAndFeel;
using DevExpress.Utils;
using DevExpress.Xpo;
using DevExpress.XtraEditors;
using DevExpress.XtraGrid;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Base;
using DevExpress.XtraGrid.Views.Grid;
using Elledex.Core;
using Elledex.Core.Items;
using PGK.Extensions;
using System.Reactive.Linq;
using PostSharp.Patterns.Diagnostics;

namespace Elledex.Forms;

public partial class ViewsForm
{
    #region ActivityEntriesGridView

    /// <summary>
    /// Acts only when the activity grid itself is the focused view, so focus moves made while
    /// another view has focus do not queue a load.
    /// </summary>
    private void ActivityEntriesGridView_FocusedRowChanged(object sender, FocusedRowChangedEventArgs e)
    {
        try
        {
            if (ActivityEntriesGridView.IsFocusedView)
                throttlePreview.Process(() => LoadPreviewFromActivityEntries());
        }
        catch (Exception ex)
        {
            throw;
        }
    }

    private void GridViewMain_RowClick(object sender, RowClickEventArgs e)
    {
        try
        {
            // Queues a load on every row click, with no focused-view check.
            throttlePreview.Process(() => LoadPreviewFromActivityEntries());
        }
        catch (Exception ex)
        {
            throw;
        }
    }

    /// <summary>
    /// forceLoad lets a caller skip the visibility check; the panel then loads from the focused
    /// activity entry even while it is hidden.
    /// </summary>
    private void LoadPreviewFromActivityEntries(bool forceLoad = false)
    {
        try
        {
            // Only refresh the Preview if DockPanelPreview is visible
            if ((DockPanelPreview.Visibility == DevExpress.XtraBars.Docking.DockVisibility.Visible) | forceLoad)
                PreviewControl1.LoadFromActivityEntry((ActivityEntry)ActivityEntriesGridView.GetFocusedRow());
        }
        catch (Exception)
        {
        }
    }

    private void ActivityEntriesGridView_RowCountChanged(object sender, EventArgs e)
    {
        try
        {
            // Passes true, so a change in row count reloads the preview even when the panel is
            // hidden.
            throttlePreview.Process(() => LoadPreviewFromActivityEntries(true));
        }
        catch (Exception ex)
        {
            throw;
        }
    }

    #endregion
    #region GridControlSearch

    private void LoadPreviewFromSearch()
    {
        try
        {
            // Only refresh the Preview if DockPanelPreview is visible
            if (DockPanelPreview.Visibility == DevExpress.XtraBars.Docking.DockVisibility.Visible)
            {
                // Turns the search grid's focused row handle into a document path, then sends
                // focus back to that grid.
                PreviewControl1.LoadFromFile(GetDocPathFromGridControlSearch(((GridView)GridControlSearch.MainView).FocusedRowHandle), false);
                ((GridView)GridControlSearch.MainView).Focus();
            }
        }
        catch (Exception)
        {
        }
    }

    #endregion
}
