/*
 * Builds a grid column menu with a single check item that toggles automatic column width, reading
 * the view's setting when items are built and writing the checked state back on change.
 */
using DevExpress.Utils.Menu;
using DevExpress.XtraGrid.Menu;
using DevExpress.XtraGrid.Views.Grid;
using Microsoft.VisualBasic;
using System;

namespace Elledex.Forms
{
    public class GridViewColumnButtonMenu : GridViewMenu
    {
        public GridViewColumnButtonMenu(GridView view) : base(view)
        {
        }

        protected override void CreateItems()
        {
            // Clearing first leaves the auto-width item as the only entry.
            Items.Clear();
            var autowidth = CreateMenuCheckItem("Automatische Spaltenbreite", View.OptionsView.ColumnAutoWidth, null, null, true);
            Items.Add(autowidth);
        }

        /// <summary>
        /// Plain clicks do nothing here; the toggle happens on checked change.
        /// </summary>
        protected override void OnMenuItemClick(object sender, EventArgs e)
        {
        }

        protected override void OnMenuItemCheckedChanged(object sender, EventArgs e)
        {
            // The checked state reaches the view only when RaiseClickEvent returns false.
            if (!RaiseClickEvent(sender, null))
            {
                if (sender is DXMenuCheckItem autowidth)
                    View.OptionsView.ColumnAutoWidth = autowidth.Checked;
            }
        }
    }
}
