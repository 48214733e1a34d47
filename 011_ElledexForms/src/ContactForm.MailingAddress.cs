/*
 * Shows a contact's home, business and other addresses in three button edits and keeps the
 * contact's selected mailing address in step with three check edits. LoadAddresses first checks
 * the edit that matches the stored selection, then fills all three address edits through
 * ReloadAddressButtonEditTxt, and finally calls CheckSelectedMailingAddress. When a check edit
 * changes, SetSelectedMailingAddress writes the choice back to the contact.
 */
using Elledex.Core;
using PGK.Extensions;
using DevExpress.XtraEditors;
using Elledex.Core.Items;
using Elledex.Core.Items.Properties;
using PostSharp.Patterns.Diagnostics;
using System;

namespace Elledex.Forms
{
    public partial class ContactForm : DevExpress.XtraBars.Ribbon.RibbonForm, IValidateChildrenWorkaround
    {
        /// <summary>
        /// Load addresses text to Textform textedits
        /// </summary>
        private void ReloadAddressButtonEditTxt(ContactItem.MailingAddressSelection addressTyp)
        {
            // Null-conditional access yields null for an address that is not set, instead of
            // throwing.
            Func<ContactAddress, string> getAddres = x => x?.Address;
            switch (addressTyp)
            {
                case ContactItem.MailingAddressSelection.Home:
                    ButtonEditHomeAdress.Text = getAddres(ContactItem.HomeAddress);
                    // The tooltip is assigned only for non-blank text, so a blank address leaves
                    // the tooltip as it was.
                    if (ButtonEditHomeAdress.Text.IsNotEmptyOrWhiteSpace()) { ButtonEditHomeAdress.ToolTip = getAddres(ContactItem.HomeAddress); }
                    break;
                case ContactItem.MailingAddressSelection.Business:
                    ButtonEditBusinessAdress.Text = getAddres(ContactItem.BusinessAddress);
                    if (ButtonEditBusinessAdress.Text.IsNotEmptyOrWhiteSpace()) { ButtonEditBusinessAdress.ToolTip = getAddres(ContactItem.BusinessAddress); }
                    break;
                case ContactItem.MailingAddressSelection.Other:
                    ButtonEditOtherAdress.Text = getAddres(ContactItem.OtherAddress);
                    if (ButtonEditOtherAdress.Text.IsNotEmptyOrWhiteSpace()) { ButtonEditOtherAdress.ToolTip = getAddres(ContactItem.OtherAddress); };
                    break;
                // None and any other value change no edit, but the map below is still updated.
                default:
                    break;
            }

            // The map control may be absent; when present it gets the contact after each call, so
            // LoadAddresses hands it over three times.
            if (MapControl1.IsNotNull()) { MapControl1.ContactItem = ContactItem; }
        }

        private void LoadAddresses()
        {
            // select proper address checkEdit
            switch (ContactItem.SelectedMailingAddress)
            {
                case ContactItem.MailingAddressSelection.Business:
                // None falls through to Business, so a contact with no selection shows the
                // business edit checked.
                case ContactItem.MailingAddressSelection.None:
                    CheckEditBusinessAdress.Checked = true;
                    break;
                case ContactItem.MailingAddressSelection.Home:
                    CheckEditHomeAdresss.Checked = true;
                    break;
                case ContactItem.MailingAddressSelection.Other:
                    CheckEditOtherAdress.Checked = true;
                    break;
            }

            ReloadAddressButtonEditTxt(ContactItem.MailingAddressSelection.Business);
            ReloadAddressButtonEditTxt(ContactItem.MailingAddressSelection.Home);
            ReloadAddressButtonEditTxt(ContactItem.MailingAddressSelection.Other);
            CheckSelectedMailingAddress();
        }

        private void CheckEditAdress_CheckedChanged(object sender, EventArgs e)
        {
            SetSelectedMailingAddress();
        }

        /// <summary>
        /// Ste the selected mailing address of the contact
        /// </summary>
        private void SetSelectedMailingAddress()
        {
            // Edits are tested in the order business, home, other, and the first checked one wins;
            // for example, if business and home were both checked, Business is stored. None is
            // stored only when all three are unchecked.
            if (CheckEditBusinessAdress.Checked) { ContactItem.SelectedMailingAddress = ContactItem.MailingAddressSelection.Business; }
            else if (CheckEditHomeAdresss.Checked) { ContactItem.SelectedMailingAddress = ContactItem.MailingAddressSelection.Home; }
            else if (CheckEditOtherAdress.Checked) { ContactItem.SelectedMailingAddress = ContactItem.MailingAddressSelection.Other; }
            else { ContactItem.SelectedMailingAddress = ContactItem.MailingAddressSelection.None; }
        }
    }
}
