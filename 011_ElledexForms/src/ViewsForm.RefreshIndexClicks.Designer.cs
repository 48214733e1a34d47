using System;
using DevExpress.XtraBars;
using Elledex.Core;
using Elledex.Core.Items;
using Microsoft.VisualBasic.CompilerServices;

namespace Elledex.Forms
{
    public partial class ViewsForm : DevExpress.XtraBars.Ribbon.RibbonForm
    {
        private void BarButtonItemClearIndex_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            try
            {
                Indexer.DeleteIndexDB(true);
                if (Indexer.GetSQLStoreTyp != Indexer.SQLTyp.Off)
                {
                    BarButtonItemRefresh.PerformClick();
                }
                else
                {
                    Close();
                    ViewsFormController.ShowViewsForm(FormViewType, null, null);
                }
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                ex.Show("");
                ProjectData.ClearProjectError();
            }
        }

        private void BarButtonItemRefreshAllTasks_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            try
            {
                try
                {
                    Indexer.GetInstance().CreateNewIndexOf<XPOActivity>(true);
                    BarButtonItemRefresh.PerformClick();
                }
                catch (Exception ex)
                {
                    ProjectData.SetProjectError(ex);
                    ex.Show("");
                    ProjectData.ClearProjectError();
                }
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                ex.Show("");
                ProjectData.ClearProjectError();
            }
        }

        private void BarButtonItemRefeshTasks_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            try
            {
                try
                {
                    Indexer.GetInstance().CreateNewIndexOf<XPOActivity>(false);
                    BarButtonItemRefresh.PerformClick();
                }
                catch (Exception ex)
                {
                    ProjectData.SetProjectError(ex);
                    ex.Show("");
                    ProjectData.ClearProjectError();
                }
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                ex.Show("");
                ProjectData.ClearProjectError();
            }
        }

        private void BarButtonItemRefreshAllContacts_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            try
            {
                try
                {
                    Indexer.GetInstance().CreateNewIndexOf<XPOContact>(true);
                    BarButtonItemRefresh.PerformClick();
                }
                catch (Exception ex)
                {
                    ProjectData.SetProjectError(ex);
                    ex.Show("");
                    ProjectData.ClearProjectError();
                }
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                ex.Show("");
                ProjectData.ClearProjectError();
            }
        }
    }
}
