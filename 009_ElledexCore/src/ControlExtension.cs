/*
 * Wraps MessageBox.Show as extension methods on a message string or an owner window, using the
 * program's caption unless a caption is passed, with OK and an information icon as the defaults.
 */
using System.Windows.Forms;

namespace Elledex.Core
{
    /// <summary>Message boxes with the program's title.</summary>
    public static partial class ControlExtension
    {
        public const string MsgBoxCaption = "Outlook Elledex";

        public static DialogResult ShowMsgBox(this string text, MessageBoxButtons buttons = MessageBoxButtons.OK, MessageBoxIcon icon = MessageBoxIcon.Information) =>
            MessageBox.Show(text, MsgBoxCaption, buttons, icon);

        /// <summary>
        /// A string second argument selects this overload, whose caption replaces the program's
        /// own.
        /// </summary>
        public static DialogResult ShowMsgBox(this string text, string caption, MessageBoxButtons buttons = MessageBoxButtons.OK, MessageBoxIcon icon = MessageBoxIcon.Information) =>
            MessageBox.Show(text, caption, buttons, icon);

        /// <summary>
        /// Only this overload passes an owner window and a default button through.
        /// </summary>
        public static DialogResult ShowMsgBox(this IWin32Window owner, string text, MessageBoxButtons buttons = MessageBoxButtons.OK, MessageBoxIcon icon = MessageBoxIcon.Information, MessageBoxDefaultButton defaultButton = MessageBoxDefaultButton.Button1) =>
            MessageBox.Show(owner, text, MsgBoxCaption, buttons, icon, defaultButton);
    }
}
