using System.Windows.Forms;
using DevExpress.XtraBars;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraEditors;
namespace Elledex.Forms
{
	public partial class MasterDataForm : RibbonForm
	{
		private void btnIndex1_ItemClick(object sender, ItemClickEventArgs e)
		{
			ValidateAndCloseEditor();
			this.MasterDataBindingSource.DataMember = "Index1";

			LoadLayout(ButtonSender.Index1);

			this.SetFormText(e.Item.Name, e.Item.Caption);
		}
		private void btnIndex2_ItemClick(object sender, ItemClickEventArgs e)
		{
			ValidateAndCloseEditor();
			this.MasterDataBindingSource.DataMember = "Index2";

			LoadLayout(ButtonSender.Index2);

			this.SetFormText(e.Item.Name, e.Item.Caption);
		}
		private void btnIndex3_ItemClick(object sender, ItemClickEventArgs e)
		{
			ValidateAndCloseEditor();
			this.MasterDataBindingSource.DataMember = "Index3";

			LoadLayout(ButtonSender.Index3);

			this.SetFormText(e.Item.Name, e.Item.Caption);
		}
		private void btnIndex4_ItemClick(object sender, ItemClickEventArgs e)
		{
			ValidateAndCloseEditor();
			this.MasterDataBindingSource.DataMember = "Index4";

			LoadLayout(ButtonSender.Index4);

			this.SetFormText(e.Item.Name, e.Item.Caption);
		}
		private void btnIndex5_ItemClick(object sender, ItemClickEventArgs e)
		{
			ValidateAndCloseEditor();
			this.MasterDataBindingSource.DataMember = "Index5";

			LoadLayout(ButtonSender.Index5);

			this.SetFormText(e.Item.Name, e.Item.Caption);
		}
	}
}
