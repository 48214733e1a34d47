using Elledex.Core;
using PGK.Extensions;
using DevExpress.XtraEditors;

namespace Elledex.Forms
{
    /// <summary>The contact form's letter title and closing: a combo box whose text may run over several lines.</summary>
    public class ComboBoxEditMultiLine : ComboBoxEdit
    {
    }
}
