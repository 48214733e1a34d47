/*
 * Handles validation of the contact form's other-address box and three ribbon buttons that start
 * an appointment or mail for the current contact. On validation, the address text is split into
 * lines and written into ContactItem's other address, or that address is cleared when the box is
 * emptied. The appointment handlers validate child controls first, so pending edits reach
 * ContactItem before it is handed on. Errors from the buttons are shown to the user instead of
 * being propagated.
 */
using PGK.Extensions;
using DevExpress.XtraBars.Ribbon;
using Elledex.Core;
using Microsoft.VisualBasic.CompilerServices;
using PostSharp.Patterns.Diagnostics;
using System;
using System.Windows.Forms;

namespace Elledex.Forms
{
    public partial class ContactForm : RibbonForm, IValidateChildrenWorkaround
    {
        [Log()]
        private void ButtonEditOtherAdress_Validated(object sender, EventArgs e)
        {
            // Runs only when the flag is set, the text is not blank and the tooltip differs from
            // the edit value, compared as objects with case-sensitive text comparison.
            if (flagOtherAddressShown && !ButtonEditOtherAdress.Text.IsEmptyOrWhiteSpace() && Operators.ConditionalCompareObjectNotEqual(ButtonEditOtherAdress.ToolTip, ButtonEditOtherAdress.EditValue, false))
            {
                // A non-blank Tag takes precedence over the typed Text as the address source.
                if (ButtonEditOtherAdress.Tag is null || ButtonEditOtherAdress.Tag.ToString().IsEmptyOrWhiteSpace())
                    ButtonEditOtherAdress.Tag = ButtonEditOtherAdress.Text;
                // Each comma and parenthesis becomes a line break, so "Main St 1, Town (Region)"
                // becomes "Main St 1", " Town ", "Region" and a trailing empty line.
                ContactItem.OtherAddress.SetAddressFields(
                    Conversions.ToString(NewLateBinding.LateGet(NewLateBinding.LateGet(NewLateBinding.LateGet(ButtonEditOtherAdress.Tag, null, "Replace", new object[] { ",", "\r\n" }, null, null, null), null, "Replace", new object[] { "(", "\r\n" }, null, null, null), null, "Replace", new object[] { ")", "\r\n" }, null, null, null)));
                flagOtherAddressShown = false;
                ShowAddressDetails(Elledex.Core.Items.ContactItem.MailingAddressSelection.Other);
            }
            else if (ButtonEditOtherAdress.Text.IsEmptyOrWhiteSpace() && !ButtonEditOtherAdress.ToolTip.IsEmptyOrWhiteSpace())
                ContactItem.OtherAddress.Clear();
            // Cleared on every path so a Tag from this validation is not reused by the next one.
            ButtonEditOtherAdress.Tag = null;
        }


        [Log()]
        private void BarButtonItemNewAppointment_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            try
            {
                // Raises the Validated handlers, such as the one above, so ContactItem holds the
                // latest field values before the appointment is created.
                ValidateChildren();
                new AppointmentController().CreateAppointment(ContactItem);
            }
            catch (Exception ex)
            {
                // Sets and then clears the Visual Basic Err state around showing the error.
                ProjectData.SetProjectError(ex);
                Common.ShowError(ex);
                ProjectData.ClearProjectError();
            }
        }


        [Log()]
        private void BarButtonItemNewAppointmentWithBody_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            try
            {
                ValidateChildren();
                new AppointmentController().CreateAppointment(ContactItem, true);
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                Common.ShowError(ex);
                ProjectData.ClearProjectError();
            }
        }

        [Log()]
        private void BarButtonItemNewMail_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            try
            {
                new MailSender().CreateOlMailItem(ContactItem);
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                Common.ShowError(ex);
                ProjectData.ClearProjectError();
            }
        }
    }
}
