using System;

namespace Elledex.Forms
{
    public partial class ViewsForm : DevExpress.XtraBars.Ribbon.RibbonForm
    {
        private void GridViewSearch_FocusedRowChanged(object sender, DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs e)
        {
            try
            {
                if (GridControlSearch.MainView.IsFocusedView & DockPanelPreview.Visibility == DevExpress.XtraBars.Docking.DockVisibility.Visible)
                {
                    throttlePreview.Process(ShowPreviewAsync);
                }
            }
            catch (Exception ex)
            {
                ex.Save();
            }
        }

        private void RepositoryItemTextEditSeminarNr_EditValueChanged(object sender, EventArgs e)
        {
            try
            {
                SetSeminarNrFilter(sender.GetType().GetProperty("EditValue").GetValue(sender, null) as string);
            }
            catch (Exception ex)
            {
                throw;
            }
        }

        private static void SetColumnsFilterBool(DevExpress.XtraGrid.Columns.GridColumn column)
        {
            try
            {
                if (column.FilterInfo.FilterString.IsEmpty())
                {
                    column.FilterInfo = new DevExpress.XtraGrid.Columns.ColumnFilterInfo(column, true);
                }
                else if (Equals(column.FilterInfo.Value, true))
                {
                    column.FilterInfo = new DevExpress.XtraGrid.Columns.ColumnFilterInfo(column, false);
                }
                else
                {
                    column.ClearFilter();
                }
            }
            catch (Exception ex)
            {
                throw;
            }
        }

        private void BarButtonItemTeilgenommen_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            try
            {
                SetColumnsFilterBool(colSeminarTeilgenommen);
            }
            catch (Exception ex)
            {
                throw;
            }
        }
    }
}
