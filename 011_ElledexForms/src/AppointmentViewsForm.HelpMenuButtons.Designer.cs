using System;
using DevExpress.XtraBars;
using Elledex.Core;


namespace Elledex.Forms
{
	public partial class AppointmentViewsForm:DevExpress.XtraBars.Ribbon.RibbonForm
	{

		private void BarButtonItemCheckUpdate_ItemClick(System.Object sender, DevExpress.XtraBars.ItemClickEventArgs e)
		{
					Common.CheckForUpdates(true);
		}

		private void BarButtonItemCloseAPP_ItemClick(System.Object sender, DevExpress.XtraBars.ItemClickEventArgs e)
		{
					FormConnector.GetInstance().ApplicationShutdown();
		}

		private void BarButtonItemSupportanfrage_ItemClick(System.Object sender, DevExpress.XtraBars.ItemClickEventArgs e)
		{
					FormConnector.GetInstance().CreateSupportMail();
		}

		private void BarButtonItemFernwartung_ItemClick(System.Object sender, DevExpress.XtraBars.ItemClickEventArgs e)
		{
					FormConnector.GetInstance().StartPcvisit();
		}

		private void BarButtonItemInfo_ItemClick(System.Object sender, DevExpress.XtraBars.ItemClickEventArgs e)
		{
					FormConnector.GetInstance().ShowInfo();
		}
	}
}
