using System;

namespace Elledex.Forms
{
    public partial class RessourcenPlanungForm : DevExpress.XtraBars.Ribbon.RibbonForm
    {
        private void BarButtonItemShowConfig_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            try
            {
                FormConnector.GetInstance().ShowConfig();
            }
            catch (Exception ex)
            {
                throw;
            }
        }

        private void BarButtonItemCheckUpdate_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            try
            {
                Elledex.Core.Common.CheckForUpdates(true);
            }
            catch (Exception ex)
            {
                throw;
            }
        }

        private void BarButtonItemCloseAPP_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            try
            {
                FormConnector.GetInstance().ApplicationShutdown();
            }
            catch (Exception ex)
            {
                throw;
            }
        }

        private void BarButtonItemSupportanfrage_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            try
            {
                FormConnector.GetInstance().CreateSupportMail();
            }
            catch (Exception ex)
            {
                throw;
            }
        }

        private void BarButtonItemFernwartung_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {

            try
            {
                FormConnector.GetInstance().StartPcvisit();
            }
            catch (Exception ex)
            {
                throw;
            }
        }
    }
}
