/*
 * Handles the ribbon's print, Excel export and contact-ID clicks, and keeps the selection's
 * count-changed handler attached to whichever checkmark selection is current. Print and export
 * first clear all filters when any row is checked, then schedule their work on a task that starts
 * after a delay of 1000.
 */
using System.Threading.Tasks;
using DevExpress.XtraBars;
using DevExpress.XtraBars.Ribbon;
using Microsoft.VisualBasic.CompilerServices;

namespace Elledex.Forms
{
    public partial class ViewsForm : RibbonForm
    {
        private GridCheckMarksSelection selection
        {
            get => _selection;
            set
            {
                // Unhooking the old selection first keeps a replaced selection from still raising
                // the handler, and keeps the handler from being attached twice.
                if (_selection != null) _selection.SelectionCountChanged -= selection_SelectionCountChanged;
                _selection = value;
                if (_selection != null) _selection.SelectionCountChanged += selection_SelectionCountChanged;
            }
        }

        private void BarButtonItemPrint_ItemClick(object sender, ItemClickEventArgs e)
        {
            var hasSelection = selection != null && selection.SelectedCount > 0;

            // With no selection object or zero checked rows, the filters stay as they are.
            if (hasSelection == true)
            {
                ClearAllFilter();
            }

            Task.Factory.StartNewDelayed(1000, () => PrintSelection());
        }

        private void BarButtonItemExportExcel_ItemClick(object sender, ItemClickEventArgs e)
        {
            var hasSelection = selection != null && selection.SelectedCount > 0;

            if (hasSelection == true)
            {
                ClearAllFilter();
            }

            Task.Factory.StartNewDelayed(1000, () => ExportSelectionToExcel());
        }

        private void BarButtonItemSetOIContactIDsAndLetterProperties_ItemClick(object sender, ItemClickEventArgs e)
        {
            // This handler and the overwrite handler below differ only in the last argument, false
            // here and true there.
            SetOIContactIDs(null, null, false);
        }

        private void BarButtonItemSetOIContactIDsAndLetterPropertiesOverwrite_ItemClick(object sender, ItemClickEventArgs e)
        {
            SetOIContactIDs(null, null, true);
        }
    }
}
