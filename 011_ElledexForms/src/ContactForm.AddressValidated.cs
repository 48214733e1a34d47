/*
 * Turns text typed into the business and home address editors into structured address fields on
 * the contact item. The GotFocus handlers raise a per-address flag, and the matching Validated
 * handler parses only while that flag is up, then lowers it. Each editor's Tag can hold text to
 * parse in place of the visible Text. Its ToolTip is compared with EditValue to detect an
 * unchanged value.
 */
using Elledex.Core;
using PGK.Extensions;
namespace Elledex.Forms {
    using System;
    using System.Windows.Forms;
    using DevExpress.XtraEditors;
    using Elledex.Core.Items;
    using Microsoft.VisualBasic.CompilerServices;

    public partial class ContactForm : DevExpress.XtraBars.Ribbon.RibbonForm, IValidateChildrenWorkaround {
        /// <summary>
        /// Parses only if the flag is set, the text is not blank, and EditValue differs from
        /// ToolTip in an ordinal object comparison. A blank editor whose ToolTip is not blank
        /// clears the stored address instead.
        /// </summary>
        private void ButtonEditBusinessAdress_Validated(object sender, System.EventArgs e) {
            if (flagBusinessAddressShown && !StringExtensions.IsEmptyOrWhiteSpace(this.ButtonEditBusinessAdress.Text) && !Operators.ConditionalCompareObjectEqual(this.ButtonEditBusinessAdress.ToolTip, this.ButtonEditBusinessAdress.EditValue, false)) {
                // A Tag that is not blank takes precedence over the visible Text as the parse
                // source.
                if (this.ButtonEditBusinessAdress.Tag == null || StringExtensions.IsEmptyOrWhiteSpace(this.ButtonEditBusinessAdress.Tag.ToString())) {
                    this.ButtonEditBusinessAdress.Tag = this.ButtonEditBusinessAdress.Text;
                }
                // Commas and both parentheses become line breaks, so "1 Main St, Town (IL)"
                // reaches SetAddressFields as "1 Main St\r\n Town \r\nIL\r\n".
                this.ContactItem.BusinessAddress.SetAddressFields(this.ButtonEditBusinessAdress.Tag.ToString().Replace(",", "\r\n").Replace("(", "\r\n").Replace(")", "\r\n"));
                // Lowering the flag stops a later validation from parsing again until the editor
                // regains focus.
                flagBusinessAddressShown = false;
                this.ShowAddressDetails(Elledex.Core.Items.ContactItem.MailingAddressSelection.Business);
            }
            else if (StringExtensions.IsEmptyOrWhiteSpace(this.ButtonEditBusinessAdress.Text) && !StringExtensions.IsEmptyOrWhiteSpace(this.ButtonEditBusinessAdress.ToolTip)) {
                this.ContactItem.BusinessAddress.Clear();
            }
            // Tag is cleared on every path, so an override applies to only one validation.
            this.ButtonEditBusinessAdress.Tag = null;
        }

        private void ButtonEditHomeAdres_GotFocus(object sender, System.EventArgs e) {
            this.flagHomeAddressShown = true;
        }

        /// <summary>
        /// Mirrors the business handler, using the home editor, its flag and HomeAddress.
        /// </summary>
        private void ButtonEditHomeAdress_Validated(object sender, System.EventArgs e) {
            if (flagHomeAddressShown && !StringExtensions.IsEmptyOrWhiteSpace(this.ButtonEditHomeAdress.Text) && !Operators.ConditionalCompareObjectEqual(this.ButtonEditHomeAdress.ToolTip, this.ButtonEditHomeAdress.EditValue, false)) {
                if (this.ButtonEditHomeAdress.Tag == null || StringExtensions.IsEmptyOrWhiteSpace(this.ButtonEditHomeAdress.Tag.ToString())) {
                    this.ButtonEditHomeAdress.Tag = this.ButtonEditHomeAdress.Text;
                }
                this.ContactItem.HomeAddress.SetAddressFields(this.ButtonEditHomeAdress.Tag.ToString().Replace(",", "\r\n").Replace("(", "\r\n").Replace(")", "\r\n"));
                flagHomeAddressShown = false;
                this.ShowAddressDetails(Elledex.Core.Items.ContactItem.MailingAddressSelection.Home);
            }
            else if (StringExtensions.IsEmptyOrWhiteSpace(this.ButtonEditHomeAdress.Text) && !StringExtensions.IsEmptyOrWhiteSpace(this.ButtonEditHomeAdress.ToolTip)) {
                this.ContactItem.HomeAddress.Clear();
            }
            this.ButtonEditHomeAdress.Tag = null;
        }

        private void ButtonEditOtherAdres_GotFocus(object sender, System.EventArgs e) {
            this.flagOtherAddressShown = true;
        }
    }
}
