using System;
using Elledex.Forms.FSXtraGrid;

namespace Elledex.Forms
{
    public partial class ViewsForm : DevExpress.XtraBars.Ribbon.RibbonForm
    {
        private void SetDateDieseWoche()
        {
            try
            {
                GridViewMain.BeginDataUpdate();
                BarEditItemStartDate.EditValue = null;
                BarEditItemEndDate.EditValue = null;
                
                colDueDate.FilterInfo = new DevExpress.XtraGrid.Columns.ColumnFilterInfo("(IsThisWeek([DueDate]) OR [DueDate]  <  Today())");
               
                GridViewMain.EndDataUpdate();
            }
            catch(Exception ex)

            {
               
            }

        }
        private void ClearDateFilter()
        {
            try
            {
                GridViewMain.BeginDataUpdate();
                BarEditItemStartDate.EditValue = null;
                BarEditItemEndDate.EditValue = null;

                colDueDate.ClearFilter();
                GridViewMain.EndDataUpdate();
            }
            catch (Exception ex)

            {
                
            }

        }
        private void BarButtonItemWVAlleBisHeute_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {

            try
            {
                SetDateWV(false);

            }
            catch (Exception ex) { }
        }
        private void BarButtonItemNächsten4Wochen_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {

            try
            {
                SetDateNächsten4Wochen();

            }
            catch (Exception ex) { }
        }


        private void BarButtonItemDateFilterClear_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            try
            {
                ClearDateFilter();
            }
            catch (Exception ex)
            { }
        }

    }
}
