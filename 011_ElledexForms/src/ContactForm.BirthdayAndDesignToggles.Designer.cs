using Elledex.Core;
using PGK.Extensions;
using System;

namespace Elledex.Forms;

public partial class ContactForm : DevExpress.XtraBars.Ribbon.RibbonForm, IValidateChildrenWorkaround
{
    private void BirthdayDateEdit_EditValueChanging(object sender, DevExpress.XtraEditors.Controls.ChangingEventArgs e)
    {
        try
        {
            var dateValue = Microsoft.VisualBasic.CompilerServices.Conversions.ToDate(e.NewValue);

            dateValue = dateValue.AddHours(4);

            e.NewValue = dateValue;
        }
        catch (Exception exception)
        {
            throw;
        }
    }

    private void BirthdayDateEdit_TextChanged(object sender, EventArgs e)
    {
        try
        {
            if (Microsoft.VisualBasic.CompilerServices.Operators.CompareString(this.BirthdayDateEdit.Text, "01.01.4501", false) == 0)
            {
                this.BirthdayDateEdit.Text = "Keine Angabe";
            }
        }
        catch (Exception exception)
        {
            throw;
        }
    }

    private void BarButtonItemEnableAutoTabOrder_DownChanged(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
    {
        try
        {
            this.ElledexItemFormLayoutControl.OptionsFocus.EnableAutoTabOrder = this.BarButtonItemEnableAutoTabOrder.Down;
        }
        catch (Exception exception)
        {
            throw;
        }
    }

    private void BarButtonItemDesignForm_DownChanged(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
    {
        try
        {
            if (this.BarButtonItemdesignForm.Down)
            {
                this.ElledexItemFormLayoutControl.ShowCustomizationForm();
            }
            else
            {
                this.ElledexItemFormLayoutControl.HideCustomizationForm();
            }
        }
        catch (Exception exception)
        {
            throw;
        }
    }
}
