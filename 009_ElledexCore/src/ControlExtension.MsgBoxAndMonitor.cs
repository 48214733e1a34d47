using System.Linq;
using System.Windows.Forms;
using DevExpress.LookAndFeel;
using DevExpress.XtraEditors;

namespace Elledex.Core
{
    public static partial class ControlExtension
    {
        /// <summary>A message with its buttons, icon and default button (008's start asks the user with it).</summary>
        public static DialogResult ShowMsgBox(this string text, MessageBoxButtons buttons, MessageBoxIcon icon, MessageBoxDefaultButton defaultButton) =>
            MessageBox.Show(text, MsgBoxCaption, buttons, icon, defaultButton);

        /// <summary>
        /// A window that lies on no monitor is moved onto the primary one; in touch mode, with maximize set, it
        /// fills its screen.
        /// </summary>
        public static void SetTouchUIAndMonitor(this Form form, bool maximize)
        {
            if (!Screen.AllScreens.Any(s => s.WorkingArea.IntersectsWith(form.Bounds)))
                form.Location = Screen.PrimaryScreen.WorkingArea.Location;
            if (maximize && WindowsFormsSettings.TouchUIMode != TouchUIMode.False && WindowsFormsSettings.TouchUIMode != TouchUIMode.Default)
                form.WindowState = FormWindowState.Maximized;
        }
    }
}
