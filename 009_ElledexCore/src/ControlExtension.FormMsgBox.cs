using System.Windows.Forms;

namespace Elledex.Core
{
    public static partial class ControlExtension
    {
        /// <summary>ShowMsgBox(Me, text, ...) written bare in a form: VB binds it to the form (Me), so the owner comes second.</summary>
        public static DialogResult ShowMsgBox(this IWin32Window form, IWin32Window owner, string text, MessageBoxButtons buttons = MessageBoxButtons.OK, MessageBoxIcon icon = MessageBoxIcon.Information) =>
            owner.ShowMsgBox(text, buttons, icon);
    }
}
