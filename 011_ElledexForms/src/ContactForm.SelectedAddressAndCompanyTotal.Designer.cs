using PGK.Extensions;
using System;
using System.Windows.Forms;
using DevExpress.XtraBars.Ribbon;
using Elledex.Core;
using Microsoft.VisualBasic.CompilerServices;

namespace Elledex.Forms
{
    public partial class ContactForm : RibbonForm, IValidateChildrenWorkaround
    {
        private void CheckSelectedMailingAddress()
        {
            if (ContactItem.BusinessAddress.Address.IsEmpty() && ContactItem.HomeAddress.Address.IsEmpty() && ContactItem.OtherAddress.Address.IsEmpty())
            {
                CheckEditBusinessAdress.Checked = true;
            }
            else if (ContactItem.BusinessAddress.Address.IsNotEmpty() && ContactItem.HomeAddress.Address.IsEmpty() && ContactItem.OtherAddress.Address.IsEmpty())
            {
                CheckEditBusinessAdress.Checked = true;
            }
            else if (ContactItem.BusinessAddress.Address.IsEmpty() && ContactItem.HomeAddress.Address.IsNotEmpty() && ContactItem.OtherAddress.Address.IsEmpty())
            {
                CheckEditHomeAdresss.Checked = true;
            }
            else if (ContactItem.BusinessAddress.Address.IsEmpty() && ContactItem.HomeAddress.Address.IsEmpty() && ContactItem.OtherAddress.Address.IsNotEmpty())
            {
                CheckEditOtherAdress.Checked = true;
            }
            else if (CheckEditBusinessAdress.Checked && ContactItem.BusinessAddress.Address.IsEmpty())
            {
                if (ContactItem.HomeAddress.Address.IsNotEmpty())
                {
                    CheckEditHomeAdresss.Checked = true;
                }
                else
                {
                    CheckEditOtherAdress.Checked = true;
                }
            }
            else if (CheckEditHomeAdresss.Checked && ContactItem.HomeAddress.Address.IsEmpty())
            {
                if (ContactItem.BusinessAddress.Address.IsNotEmpty())
                {
                    CheckEditBusinessAdress.Checked = true;
                }
                else
                {
                    CheckEditOtherAdress.Checked = true;
                }
            }
            else if (CheckEditOtherAdress.Checked && ContactItem.OtherAddress.Address.IsEmpty())
            {
                if (ContactItem.BusinessAddress.Address.IsNotEmpty())
                {
                    CheckEditBusinessAdress.Checked = true;
                }
                else
                {
                    CheckEditHomeAdresss.Checked = true;
                }
            }

            SetSelectedMailingAddress();
        }

        private void btnRefreshCompanyNameTotal_Click(object sender, EventArgs e)
        {
            var buttonName = NewLateBinding.LateGet(sender, null, "Name", new object[] { }, null, null, null);

            if (Operators.ConditionalCompareObjectEqual(buttonName, "btnRefreshCompanyNameTotal", false))
            {
                ContactItem.SetLetterProperties(true);
                CompanyNameTotalMemoEdit.Enabled = true;
                LetterTitleComboBoxEdit.Enabled = true;
                LetterCloseComboBoxEdit.Enabled = true;
            }
            else if (Operators.ConditionalCompareObjectEqual(buttonName, "btnRefreshCompanyNameTotal2", false))
            {
                ContactItem.SetCompanyNameTotal(2);
            }
            else if (Operators.ConditionalCompareObjectEqual(buttonName, "btnRefreshCompanyNameTotal3", false))
            {
                ContactItem.SetCompanyNameTotal(3);
            }

            LoadCboLetter();
        }

        private void ButtonEditBusinessAdress_GotFocus(object sender, EventArgs e)
        {
            flagBusinessAddressShown = true;
        }

        private void ButtonEditAdress_TextChanged(object sender, EventArgs e)
        {
            try
            {
                var buttonEdit = sender as DevExpress.XtraEditors.ButtonEdit;
                if (flagShown)
                {
                    changingAdressTXT = true;
                    string s = Clipboard.GetText();
                    if (buttonEdit.Text.IsNotEmptyOrWhiteSpace()
                        && s.StartsWith(buttonEdit.Text.Trim())
                        && s.Contains("\r\n")
                        && Conversions.ToBoolean(Operators.NotObject(Operators.CompareObjectEqual(((Control)buttonEdit).Tag, Clipboard.GetText().Replace("\r\n", ","), false))))
                    {
                        ((Control)buttonEdit).Tag = Clipboard.GetText().Replace("\r\n", ",");
                        buttonEdit.DoValidate();
                    }

                    changingAdressTXT = false;
                }
            }
            catch (Exception ex)
            {
            }
        }
    }
}
