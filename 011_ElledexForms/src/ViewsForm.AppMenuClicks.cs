/*
 * Ribbon menu click handlers for ViewsForm; four of them pass the request to the shared object
 * returned by FormConnector.GetInstance, and one closes the form directly.
 */
using DevExpress.XtraBars;
using DevExpress.XtraBars.Ribbon;

namespace Elledex.Forms;

public partial class ViewsForm : DevExpress.XtraBars.Ribbon.RibbonForm
{
	private void BarButtonItemCloseAPP_ItemClick(object sender, ItemClickEventArgs e)
	{
		FormConnector.GetInstance().ApplicationShutdown();
	}

	private void BarButtonItemSupportanfrage_ItemClick(object sender, ItemClickEventArgs e)
	{
		FormConnector.GetInstance().CreateSupportMail();
	}

	private void BarButtonItemFernwartung_ItemClick(object sender, ItemClickEventArgs e)
	{
		FormConnector.GetInstance().StartPcvisit();
	}

	private void BarButtonItemInfo_ItemClick(object sender, ItemClickEventArgs e)
	{
		FormConnector.GetInstance().ShowInfo();
	}

	private void BarButtonItemClose_ItemClick(object sender, ItemClickEventArgs e)
	{
		// Closes only this form, unlike the close-app button, which goes through
		// FormConnector.ApplicationShutdown.
		Close();
	}
}
