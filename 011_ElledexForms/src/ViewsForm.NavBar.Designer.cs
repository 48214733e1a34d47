using System;
using System.Windows.Forms;
using Elledex.Core;

namespace Elledex.Forms
{
    public partial class ViewsForm : DevExpress.XtraBars.Ribbon.RibbonForm
    {
        private void CheckCtrlsViaViewName(string viewName)
        {
            try
            {
                if (viewName.ToLower().Contains("serien"))
                {
                    BarButtonItemMailMerge.Enabled = true;
                }
                else
                {
                    BarButtonItemMailMerge.Enabled = false;
                }
                if (viewName == "Kontakte-Sync-Lokal")
                {
                    colSelection.Visible = false;
                    colSelection.OptionsColumn.AllowShowHide = false;
                }
                else
                {
                    colSelection.OptionsColumn.AllowShowHide = true;
                }
            }
            catch
            {
            }
        }

        private void LadeNavBar()
        {
            try
            {
                LadeNavBarGroup(viewsAllUsers, NavBarGroupAnsichten);
                LadeNavBarGroup(viewsUser, NavBarGroupAnsichtenUser);
            }
            catch
            {
            }
        }

        private void LadeNavBarGroup(Elledex.Core.Configuration.Views views, DevExpress.XtraNavBar.NavBarGroup navGroup)
        {
            try
            {
                NavBarControl1.BeginUpdate();
                var groupPrefix = "";
                if (views == viewsUser)
                {
                    groupPrefix = "User";
                }
                foreach (Elledex.Core.Configuration.Views.View view in views.ViewList)
                {
                    DevExpress.XtraNavBar.NavBarItemLink item = navGroup.AddItem();
                    item.Item.Name = "{0}{1}".FormatWith(view.Name, groupPrefix);
                    item.Item.Tag = view;
                    item.Item.Caption = view.Name;
                }

                navGroup.ItemLinks.SortByCaption();
            }
            catch (Exception ex)
            {
                Common.ShowError(ex, false, "");
            }
            finally
            {
                NavBarControl1.EndUpdate();
            }
        }

        private void NavBarControl1_LinkClicked(object sender, DevExpress.XtraNavBar.NavBarLinkEventArgs e)
        {
            try
            {
                if (contactExportView.IsNotNull() && (contactExportView.GetViewFilter() ?? "") != (GridViewMain.ActiveFilterString ?? ""))
                {
                    if (this.ShowMsgBox("Möchten Sie die '{0}' Ansicht speichern?".FormatWith("Kontakte-Sync-Lokal"), MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
                    {
                        SaveContactSyncView();
                    }
                }
                if (!isGridViewUpdating)
                {
                    GridViewMain.BeginDataUpdate();
                }

                string Filter = null;
                if (DoNotResetFilterNextViewSet)
                {
                    Filter = GridViewMain.ActiveFilterString;
                    DoNotResetFilterNextViewSet = false;
                }

                ClearAllFilter();
                LadeAnsicht((Elledex.Core.Configuration.Views.View)e.Link.Item.Tag, false);
                CheckViewPermission();

                if (Filter.IsNotEmptyOrWhiteSpace())
                {
                    GridViewMain.ActiveFilterString = Filter;
                }
            }
            catch (Exception ex)
            {
                Common.ShowError(ex, true, "");
            }
            finally
            {
                if (!isGridViewUpdating)
                {
                    GridViewMain.EndDataUpdate();
                }
            }
        }
    }
}
