/*
 * Ribbon click handlers that switch the form's master-data view to another table. Each handler
 * runs the same four steps: it calls ValidateAndCloseEditor while the previous table is still
 * bound, repoints MasterDataBindingSource by DataMember name, loads the layout for a ButtonSender
 * value, and updates the caption through SetFormText.
 */
using DevExpress.XtraBars;
using DevExpress.XtraEditors.DXErrorProvider;
using System.Diagnostics.CodeAnalysis;
using System.Reactive.Linq;
using System.Windows.Forms;

namespace Elledex.Forms
{
    public partial class MasterDataForm : global::DevExpress.XtraBars.Ribbon.RibbonForm
    {

        private void btnIndex6_ItemClick(object sender, global::DevExpress.XtraBars.ItemClickEventArgs e)
        {
            ValidateAndCloseEditor();
            // BindingSource throws an ArgumentException if DataMember is set to a name the data
            // source lacks, so this string must match a member there.
            MasterDataBindingSource.DataMember = "Index6";
            LoadLayout(ButtonSender.Index6);
            // Only this handler passes the item's Name to SetFormText; the other handlers pass an
            // empty string with the caption.
            SetFormText(e.Item.Name, e.Item.Caption);
        }

        private void btnUser_ItemClick(object sender, global::DevExpress.XtraBars.ItemClickEventArgs e)
        {
            ValidateAndCloseEditor();
            MasterDataBindingSource.DataMember = "Users";
            LoadLayout(ButtonSender.Users);
            SetFormText("", e.Item.Caption);
        }

        private void btnSubject_ItemClick(object sender, global::DevExpress.XtraBars.ItemClickEventArgs e)
        {
            ValidateAndCloseEditor();
            MasterDataBindingSource.DataMember = "Subjects";
            LoadLayout(ButtonSender.Subject);
            SetFormText("", e.Item.Caption);
        }

        private void btnWorkings_ItemClick(object sender, global::DevExpress.XtraBars.ItemClickEventArgs e)
        {
            ValidateAndCloseEditor();
            MasterDataBindingSource.DataMember = "Workings";
            LoadLayout(ButtonSender.Workings);
            SetFormText("", e.Item.Caption);
        }

        private void btnSalutions_ItemClick(object sender, global::DevExpress.XtraBars.ItemClickEventArgs e)
        {
            ValidateAndCloseEditor();
            MasterDataBindingSource.DataMember = "Salutions";
            // Salutions uses the shared Misc layout instead of a ButtonSender value of its own.
            LoadLayout(ButtonSender.Misc);
            SetFormText("", e.Item.Caption);
        }
    }
}
