// Stand-in for DevExpress's splash screen (008's SplashScreen1): a form that takes commands through
// ProcessCommand. SplashScreenManager.SendCommand hands them on to the splash's thread.
using System;
using System.Windows.Forms;

namespace DevExpress.XtraSplashScreen
{
    using DevExpress.XtraWaitForm;

    public class SplashScreen : DevExpress.XtraEditors.XtraForm
    {
        public virtual void ProcessCommand(Enum cmd, object arg) { }
    }

    public partial class SplashScreenManager
    {
        void Send(Enum cmd, object arg)
        {
            if (form.IsHandleCreated && form.InvokeRequired) { form.BeginInvoke(new Action(() => Send(cmd, arg))); return; }
            (form as WaitForm)?.ProcessCommand(cmd, arg);
            (form as SplashScreen)?.ProcessCommand(cmd, arg);
        }
    }
}

namespace DevExpress.XtraEditors
{
    public static partial class WindowsFormsSettings
    {
        /// <summary>The font the program's controls take (008 sets the user's font size).</summary>
        public static System.Drawing.Font DefaultFont { get; set; } = System.Windows.Forms.Control.DefaultFont;
    }
}
