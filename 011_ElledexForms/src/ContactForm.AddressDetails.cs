/*
 * Lets the user edit a contact's home, business or other address in a modal dialog opened from the
 * address button edits. Each button handler passes its address kind to ShowAddressDetails, which
 * binds the matching address object of ContactItem to the dialog. On confirm, the edits are
 * applied and the mailing-address selection and button text are refreshed; on cancel, they are
 * rolled back.
 */
using Elledex.Core;
using DevExpress.XtraEditors;
using Elledex.Core.Items;
using Elledex.Enums;
using Microsoft.VisualBasic.CompilerServices;
using PGK.Extensions;
using System;
using System.Reactive.Linq;
using System.Reactive.Threading.Tasks;
using System.Windows.Forms;

namespace Elledex.Forms
{
    public partial class ContactForm : DevExpress.XtraBars.Ribbon.RibbonForm, IValidateChildrenWorkaround
    {
        private void ButtonEditOtherAdress_ButtonClick(object sender, DevExpress.XtraEditors.Controls.ButtonPressedEventArgs e)
        {
            ShowAddressDetails(Elledex.Core.Items.ContactItem.MailingAddressSelection.Other);
        }

        private void ButtonEditPrivatAdresss_ButtonClick(object sender, DevExpress.XtraEditors.Controls.ButtonPressedEventArgs e)
        {
            ShowAddressDetails(Elledex.Core.Items.ContactItem.MailingAddressSelection.Home);
        }

        private void ButtonEditBusinessAdress_ButtonClick(object sender, DevExpress.XtraEditors.Controls.ButtonPressedEventArgs e)
        {
            ShowAddressDetails(Elledex.Core.Items.ContactItem.MailingAddressSelection.Business);
        }

        /// <summary>
        /// The dialog edits the bound address object itself, so cancelling has to undo the changes
        /// on that same object.
        /// </summary>
        private void ShowAddressDetails(Elledex.Core.Items.ContactItem.MailingAddressSelection adresstyp)
        {
            Elledex.Core.Items.Properties.ContactAddress activeItem = default;
            try
            {
                switch (adresstyp)
                {
                    case Elledex.Core.Items.ContactItem.MailingAddressSelection.Home:
                        {
                            activeItem = ContactItem.HomeAddress;
                            break;
                        }
                    case Elledex.Core.Items.ContactItem.MailingAddressSelection.Business:
                        {
                            activeItem = ContactItem.BusinessAddress;
                            break;
                        }
                    case Elledex.Core.Items.ContactItem.MailingAddressSelection.Other:
                        {
                            activeItem = ContactItem.OtherAddress;
                            break;
                        }
                }

                // The using block disposes the dialog after it closes, because a form shown with
                // ShowDialog is not disposed on close.
                using (var AddressDetailForm = new Elledex.Forms.AddressDetailForm())
                {
                    AddressDetailForm.ContactAddressBindingSource.DataSource = activeItem;
                    // Only Cancel rolls back; any other dialog result commits the edits.
                    if (AddressDetailForm.ShowDialog(this) == DialogResult.Cancel)
                    {
                        activeItem.RejectChanges();
                    }
                    else
                    {
                        // The address is applied first, then the mailing-address check and this
                        // kind's button text are refreshed.
                        activeItem.SetAddress();
                        CheckSelectedMailingAddress();
                        ReloadAddressButtonEditTxt(adresstyp);
                    }
                }
            }
            catch (Exception ex)
            {
                // Any failure while binding, showing or applying the address is reported here
                // instead of escaping the click handler.
                Elledex.Core.Common.ShowError(ex, true, "");
            }
        }
    }
}
