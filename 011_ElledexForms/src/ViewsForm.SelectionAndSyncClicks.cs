/*
 * Ribbon button handlers for the form. One clears the grid selection. One ends the dialog with OK
 * after recording the selected entry ids. Two others set or clear the main grid's filter.
 */
using System;
using System.Reactive;
using System.Reactive.Linq;
using System.Reactive.Concurrency;
using System.Reactive.Threading.Tasks;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraEditors;
using DevExpress.XtraGrid;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Grid;
using DevExpress.XtraGrid.Views.Grid.ViewInfo;
using DevExpress.XtraGrid.Drawing;
using Elledex.Core;
using DevExpress.XtraBars;

namespace Elledex.Forms
{
    public partial class ViewsForm : DevExpress.XtraBars.Ribbon.RibbonForm
    {
        private void BarButtonItemSelectionClear_ItemClick(System.Object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            this.selection.ClearSelection();
            // Also clearing the check-mark column's filter keeps the grid from staying filtered on
            // a selection that is now empty.
            this.selection.CheckMarkColumn.ClearFilter();
        }

        private void BarButtonItemAddEnriesToSelectedActivities_ItemClick(System.Object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            // DialogResult is set before Close so the form closes reporting OK, with the entry ids
            // set while it is still open.
            this.DialogResult = DialogResult.OK;
            this.SetTaskSelectionEntrieIds();
            this.Close();
        }

        private void BarButtonItemSyncClearFilter_ItemClick(System.Object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            this.ClearAllFilter();
        }

        private void BarButtonItemSyncAllContacts_ItemClick(System.Object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            try
            {
                // Keeps only rows where both OIContactID and FolderPath are non-empty; if
                // assigning the filter throws, the exception is shown rather than propagated.
                GridViewMain.ActiveFilterString = "Not IsNullOrEmpty([OIContactID]) And Not IsNullOrEmpty([FolderPath])";
            }
            catch (Exception ex)
            {
                ex.Show("");
            }
        }
    }
}
