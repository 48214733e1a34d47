/*
 * Ribbon-form handlers keep the main grid and the three task-view grids in step for even-row
 * banding and format conditions. SetView selects a navigation item by name and falls back to a
 * user variant or "Standard". LadeAnsichten fills the all-user and per-user view lists for task or
 * contact forms.
 */
using DevExpress.XtraBars.Ribbon;
using Elledex.Core;
using Elledex.Core.Configuration;
using Elledex.Forms.FSXtraGrid;
using PostSharp.Patterns.Diagnostics;
using System;
using System.Windows.Forms;

namespace Elledex.Forms
{
    public partial class ViewsForm : RibbonForm
    {
        [Log]
        private void BarCheckItemGridBandedRows_CheckedChanged(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            try
            {
                // Until the form is shown, toggling the check item changes no grid.
                if (IsShown)
                {
                    GridViewMain.OptionsView.EnableAppearanceEvenRow = BarCheckItemGridBandedRows.Checked;
                    TaskViewAp.GridView.OptionsView.EnableAppearanceEvenRow = BarCheckItemGridBandedRows.Checked;
                    TaskViewCompany.GridView.OptionsView.EnableAppearanceEvenRow = BarCheckItemGridBandedRows.Checked;
                    TaskViewFolge.GridView.OptionsView.EnableAppearanceEvenRow = BarCheckItemGridBandedRows.Checked;
                }
            }
            catch (Exception ex)
            {
                // Rethrows the same exception with its stack trace kept.
                throw;
            }
        }

        [Log]
        public void BarButtonItemFormatCondition_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            try
            {
                // The three task grids reload their format conditions only when the editor call
                // returns true.
                if (GridViewMain.ShowFormatConditionsEditor(this))
                {
                    TaskViewAp.GridView.LoadFormatConditions();
                    TaskViewCompany.GridView.LoadFormatConditions();
                    TaskViewFolge.GridView.LoadFormatConditions();
                }
            }
            catch (Exception ex)
            {
                throw;
            }
        }

        [Log]
        public void SetView(string viewName)
        {
            try
            {
                var navViewItem = NavBarControl1.Items[viewName];
                // For a name such as "X", "X" is tried first, then "XUser".
                if (navViewItem.IsNull())
                {
                    navViewItem = NavBarControl1.Items[viewName + "User"];
                }
                NavBarControl1.SelectedLink = navViewItem.Links[0];
                // The link is both selected and clicked, so the click handler runs for the chosen
                // view.
                navViewItem.Links[0].PerformClick();
            }
            catch (Exception ex)
            {
                try
                {
                    // The "Standard" link is only selected, not clicked, and any error from this
                    // step is swallowed.
                    var navViewItem = NavBarControl1.Items["Standard"];
                    NavBarControl1.SelectedLink = navViewItem.Links[0];
                }
                catch (Exception)
                {
                }
            }
        }

        [Log]
        private void LadeAnsichten()
        {
            try
            {
                // Task lists load when the view type's text contains "Task"; any other type loads
                // contact lists.
                if (FormViewType.ToString().Contains("Task"))
                {
                    viewsAllUsers = Views.LoadTaskViews();
                    viewsUser = Views.LoadTaskViewsUser();
                }
                else
                {
                    viewsAllUsers = Views.LoadContactViews();
                    viewsUser = Views.LoadContactViewsUser();
                }

                // The group is expanded exactly when the saved setting says it is not collapsed.
                NavBarGroupAnsichten.Expanded = !My.MySettingsProperty.Settings.NavGroupAnsichtenCollapsed;
            }
            catch (Exception ex)
            {
                ex.Show("");
            }
        }
    }
}
