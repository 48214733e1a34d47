namespace Elledex.Forms
{
	public partial class MasterDataForm : global::DevExpress.XtraBars.Ribbon.RibbonForm
	{
		private void btnAdrField1_ItemClick(object sender, global::DevExpress.XtraBars.ItemClickEventArgs e) {
			this.ValidateAndCloseEditor();
			this.MasterDataBindingSource.DataMember = "AdrField1";
			this.LoadLayout(MasterDataForm.ButtonSender.AdrField);
			this.SetFormText(e.Item.Name, e.Item.Caption);
		}

		private void btnAdrField2_ItemClick(object sender, global::DevExpress.XtraBars.ItemClickEventArgs e) {
			this.ValidateAndCloseEditor();
			this.MasterDataBindingSource.DataMember = "AdrField2";
			this.LoadLayout(MasterDataForm.ButtonSender.AdrField);
			this.SetFormText(e.Item.Name, e.Item.Caption);
		}

		private void btnAdrField3_ItemClick(object sender, global::DevExpress.XtraBars.ItemClickEventArgs e) {
			this.ValidateAndCloseEditor();
			this.MasterDataBindingSource.DataMember = "AdrField3";
			this.LoadLayout(MasterDataForm.ButtonSender.AdrField);
			this.SetFormText(e.Item.Name, e.Item.Caption);
		}

		private void btnAdrField4_ItemClick(object sender, global::DevExpress.XtraBars.ItemClickEventArgs e) {
			this.ValidateAndCloseEditor();
			this.MasterDataBindingSource.DataMember = "AdrField4";
			this.LoadLayout(MasterDataForm.ButtonSender.AdrField);
			this.SetFormText(e.Item.Name, e.Item.Caption);
		}
	}
}
