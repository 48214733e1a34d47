using PGK.Extensions;
using System;
using Elledex.Core;
using Microsoft.VisualBasic.CompilerServices;

namespace Elledex.Forms;

public partial class ContactForm: DevExpress.XtraBars.Ribbon.RibbonForm, IValidateChildrenWorkaround
{
    private void CheckCompanyName()
    {
        if (ContactItem.CompanyName.IsNotEmpty())
        {
            CompanyNameTextEdit.Properties.ReadOnly = true;
        }
    }

    private void CompanyNameTextEdititem_DoubleClick(object sender, EventArgs e)
    {
        CompanyNameTextEdit.Properties.ReadOnly = false;
    }

    private void CompanyNameTextEdit_DoubleClick(object sender, EventArgs e)
    {
        CompanyNameTextEdit.Properties.ReadOnly = false;
    }

    private void CompanyNameTextEdit_EditValueChanged(object sender, EventArgs e)
    {
        if ((Operators.CompareString(Core.Common.OIConfig.LizenzName, "Beispielkunde AG", false) == 0) && Operators.ConditionalCompareObjectGreater(NewLateBinding.LateGet(NewLateBinding.LateGet(sender, null, "text", new object[0], null, null, null), null, "Length", new object[0], null, null, null), 39, false))
        {
            this.ShowMsgBox("Es sind nur 39 Zeichen erlaubt, bitte korrigieren Sie den Firmennamen");
        }
    }

    private void WebPageTextEdit_DoubleClick(object sender, EventArgs e)
    {
        try
        {
            if (WebPageTextEdit.Text.IsNotEmptyOrWhiteSpace())
            {
                System.Diagnostics.Process.Start(WebPageTextEdit.Text);
            }
        }
        catch (Exception ex)
        {
            ProjectData.SetProjectError(ex);

            Core.Common.ShowError(ex, true);

            ProjectData.ClearProjectError();
        }
    }
}
