using System.Windows.Forms;
using Elledex.Core;
using DevExpress.XtraBars;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraLayout;
using DevExpress.XtraLayout.Utils;
using DevExpress.Data;
using DevExpress.Xpo;

namespace Elledex.Forms
{
    public partial class MasterDataForm : DevExpress.XtraBars.Ribbon.RibbonForm
    {
        private void btnPosition_ItemClick(object sender, ItemClickEventArgs e)
        {
            ValidateAndCloseEditor();
            MasterDataBindingSource.DataMember = "JobTitle";
            LoadLayout(ButtonSender.Misc);
            SetFormText("", e.Item.Caption);
        }

        private void btnProfession_ItemClick(object sender, ItemClickEventArgs e)
        {
            ValidateAndCloseEditor();
            MasterDataBindingSource.DataMember = "Profession";
            LoadLayout(ButtonSender.Misc);
            SetFormText("", e.Item.Caption);
        }

        private void btnTitlePredicate_ItemClick(object sender, ItemClickEventArgs e)
        {
            ValidateAndCloseEditor();
            MasterDataBindingSource.DataMember = "TitlePredicate";
            LoadLayout(ButtonSender.Misc);
            SetFormText("", e.Item.Caption);
        }

        private void btnTitleAcademic_ItemClick(object sender, ItemClickEventArgs e)
        {
            ValidateAndCloseEditor();
            MasterDataBindingSource.DataMember = "TitleAcademic";
            LoadLayout(ButtonSender.Misc);
            SetFormText("", e.Item.Caption);
        }

        private void btnNameAffix_ItemClick(object sender, ItemClickEventArgs e)
        {
            ValidateAndCloseEditor();
            MasterDataBindingSource.DataMember = "Suffix";
            LoadLayout(ButtonSender.Misc);
            SetFormText("", e.Item.Caption);
        }
    }
}
