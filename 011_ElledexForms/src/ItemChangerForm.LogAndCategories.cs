/*
 * Appends messages to a log memo and keeps its newest line in view, opens a modal categories
 * dialog to pick categories to add or remove, runs the offline-mode check once the form is shown,
 * and refreshes the state lookup's grid filter when its dropdown opens.
 */
using Elledex.Contracts;
using Elledex.Core;
using Elledex.Core.Items;
using Elledex.Enums;
using Elledex.SearchEngine;
using Elledex.Transfer;
using PGK.Extensions;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using PostSharp.Patterns.Diagnostics;
using System;
using System.Windows.Forms;

namespace Elledex.Forms
{
    public partial class ItemChangerForm : global::DevExpress.XtraBars.Ribbon.RibbonForm
    {

        public void WriteLog(string txt)
        {
            try
            {
                MemoEditLog.Text = MemoEditLog.Text + $"{txt}{Constants.vbCrLf}";
                // Text always ends with the line break just appended, so Length - 1 is at least 1
                // and lands near the end, letting ScrollToCaret reveal the newest line.
                MemoEditLog.SelectionStart = MemoEditLog.Text.Length - 1;
                MemoEditLog.ScrollToCaret();
            }
            catch (Exception ex)
            {
                // Any failure is recorded and then cleared at once, so a logging error never
                // reaches the caller.
                ProjectData.SetProjectError(ex);
                ProjectData.ClearProjectError();
            }
        }

        private void BarButtonItemAddCats_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            var frmCategories = new global::Elledex.Forms.CategoriesForm();
            frmCategories.SetIsFilterControl(false);
            frmCategories.ShowDialog();
            // The selection is taken once the dialog closes, whatever result the dialog returned.
            CatsToAdd = frmCategories.Categories;
        }

        private void BarButtonItemRemoveCats_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            var frmCategories = new global::Elledex.Forms.CategoriesForm();
            frmCategories.SetIsFilterControl(true);
            frmCategories.ShowDialog();
            CatsToRemove = frmCategories.Categories;
        }

        private void ItemChangerForm_Shown(object sender, EventArgs e)
        {
            this.CheckOfflineModus();
        }

        private void GridLookUpEditState_Popup(object sender, EventArgs e)
        {
            // Switching the active filter off and back on makes the view re-apply it each time the
            // dropdown opens.
            this.GridView5.ActiveFilterEnabled = false;
            this.GridView5.ActiveFilterEnabled = true;
        }
    }
}
