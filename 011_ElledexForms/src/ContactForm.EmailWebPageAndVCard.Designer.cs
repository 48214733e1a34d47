using Elledex.Core;
using PGK.Extensions;
namespace Elledex.Forms
{
    public partial class ContactForm : global::DevExpress.XtraBars.Ribbon.RibbonForm, global::Elledex.Forms.IValidateChildrenWorkaround
    {
        private void EmailAddressTextEdit_Enter(object sender, global::System.EventArgs e)
        {
            if (global::PGK.Extensions.StringExtensions.IsEmptyOrWhiteSpace(this.EmailAddressTextEdit.Text) && !global::Elledex.Core.Common.OIConfigUser.DisablePreSelectionContact)
            {
                this.EmailAddressTextEdit.Text = global::Elledex.Core.ContactExtensions.GetEmailAddressSuggestion(this.ContactItem);
                this.EmailAddressTextEdit.Select(0, this.EmailAddressTextEdit.Text.Length);
            }
        }

        private void WebPageTextEdit_Enter(object sender, global::System.EventArgs e)
        {
            if (global::PGK.Extensions.StringExtensions.IsEmpty(this.WebPageTextEdit.Text) && !global::Elledex.Core.Common.OIConfigUser.DisablePreSelectionContact)
            {
                this.WebPageTextEdit.Text = global::Elledex.Core.ContactExtensions.GetWebPageFromEmail1(this.ContactItem);
            }
        }

        private void WebPageTextEdit_MouseUp(object sender, global::System.Windows.Forms.MouseEventArgs e)
        {
            if (global::PGK.Extensions.StringExtensions.IsEmpty(this.WebPageTextEdit.OldEditValue as string))
            {
                this.WebPageTextEdit.Select(0, this.WebPageTextEdit.Text.Length);
            }
        }

        private void BarButtonItemExportAsVCFAttachment_ItemClick(object sender, global::DevExpress.XtraBars.ItemClickEventArgs e)
        {
            global::Elledex.Core.ContactExtensions.ForwardAsVCard(this.ContactItem);
        }

        private void BarButtonItemExportAsBusinessCard_ItemClick(object sender, global::DevExpress.XtraBars.ItemClickEventArgs e)
        {
            global::Elledex.Core.ContactExtensions.ForwardAsBusinessCard(this.ContactItem);
        }
    }
}
