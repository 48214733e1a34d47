/*
 * A DevExpress validation rule that passes a value only when the Visual Basic runtime judges it
 * numeric, and otherwise reports a critical German error text.
 */
using Elledex.Core;
using PGK.Extensions;
using DevExpress.XtraEditors.DXErrorProvider;
using Microsoft.VisualBasic.CompilerServices;
using System.Runtime.CompilerServices;
using System.Windows.Forms;

namespace Elledex.Forms.ValidationRules;

public class ValidationRuleNumbers : ValidationRule
{
    public ValidationRuleNumbers() 
    {
        Init();
    }

    public ValidationRuleNumbers(string name) : base(name)
    {
        Init();
    }

    /// <summary>
    /// Both constructors call this, so named and unnamed rules get the same message and critical
    /// severity.
    /// </summary>
    private void Init()
    {
        base.ErrorText = "Bitte geben Sie eine Zahl ein!";
        base.ErrorType = ErrorType.Critical;
    }

    public override bool Validate(Control control, object value)
    {
        Conversions.ToString(value);
        bool result;
        // Numeric strings such as "12" pass as well as number types; the control argument is not
        // consulted.
        if (Versioned.IsNumeric(RuntimeHelpers.GetObjectValue(value)))
        {
            result = true;
        }
        else
        {
            result = false;
        }
        return result;
    }
}
