using Elledex.Core;
using PGK.Extensions;
using System;
namespace Elledex.Forms;

public partial class ContactForm : DevExpress.XtraBars.Ribbon.RibbonForm, IValidateChildrenWorkaround
{
    [System.Diagnostics.DebuggerNonUserCode()]
    protected override void Dispose(bool disposing)
    {
        try
        {
            if (disposing)
            {
                if (components is not null)
                {
                    components.Dispose();
                }

                if ((adrFieldControl is not null))
                {
                    adrFieldControl.Dispose();
                    adrFieldControl = null;
                }
            }

            base.Dispose(disposing);
        }
        catch (Exception ex)
        {
            Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(ex);
            Microsoft.VisualBasic.CompilerServices.ProjectData.ClearProjectError();
        }
    }
}
