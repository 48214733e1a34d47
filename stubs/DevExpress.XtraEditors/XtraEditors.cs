// Stand-in for DevExpress.XtraEditors (DevExpress's WinForms editors): the form and message box, on
// Windows Forms' own, and the wait-form and splash-screen manager that shows a form while work runs.
using System;
using System.Windows.Forms;

namespace DevExpress.XtraEditors
{
    /// <summary>DevExpress's form: a Windows Forms form.</summary>
    public partial class XtraForm : Form
    {
    }

    /// <summary>The application-wide editor settings: no touch screen here, so touch mode stays off.</summary>
    public static partial class WindowsFormsSettings
    {
        public static DevExpress.LookAndFeel.TouchUIMode TouchUIMode { get; set; } = DevExpress.LookAndFeel.TouchUIMode.False;
    }


    public static partial class XtraMessageBox
    {
        public static DialogResult Show(string text) => MessageBox.Show(text);
        public static DialogResult Show(string text, string caption) => MessageBox.Show(text, caption);
        public static DialogResult Show(string text, string caption, MessageBoxButtons buttons, MessageBoxIcon icon) => MessageBox.Show(text, caption, buttons, icon);
        public static DialogResult Show(IWin32Window owner, string text, string caption, MessageBoxButtons buttons, MessageBoxIcon icon) => MessageBox.Show(owner, text, caption, buttons, icon);
    }
}

namespace DevExpress.XtraWaitForm
{
    /// <summary>A small form shown while work runs; commands arrive through ProcessCommand.</summary>
    public class WaitForm : DevExpress.XtraEditors.XtraForm
    {
        public virtual void SetCaption(string caption) => Text = caption;
        public virtual void SetDescription(string description) { }
        public virtual void ProcessCommand(Enum cmd, object arg) { }
    }
}

namespace DevExpress.XtraSplashScreen
{
    using DevExpress.XtraWaitForm;

    /// <summary>Shows one wait or splash form at a time, owned by the parent form.</summary>
    public partial class SplashScreenManager
    {
        readonly Form form;
        SplashScreenManager(Form form) { this.form = form; }

        /// <summary>The manager of the form shown now, or null.</summary>
        public static SplashScreenManager Default { get; private set; }

        public static void ShowForm(Form parentForm, Type splashFormType, bool useFadeIn = false, bool useFadeOut = false,
            bool throwExceptionIfAlreadyOpened = false, int pendingTime = 0)
        {
            if (Default != null)
            {
                if (throwExceptionIfAlreadyOpened) throw new InvalidOperationException("A splash form is already shown.");
                return;
            }
            var form = (Form)Activator.CreateInstance(splashFormType);
            form.StartPosition = parentForm == null ? FormStartPosition.CenterScreen : FormStartPosition.CenterParent;
            form.Show(parentForm);
            Default = new SplashScreenManager(form);
        }

        public static void ShowForm(Type splashFormType) => ShowForm(null, splashFormType);

        public static void CloseForm(bool throwExceptionIfAlreadyClosed = false)
        {
            if (Default == null)
            {
                if (throwExceptionIfAlreadyClosed) throw new InvalidOperationException("No splash form is shown.");
                return;
            }
            Default.form.Close();
            Default = null;
        }

        public void SetWaitFormCaption(string caption) => (form as WaitForm)?.SetCaption(caption);
        public void SetWaitFormDescription(string description) => (form as WaitForm)?.SetDescription(description);
        public void SendCommand(Enum cmd, object arg) => Send(cmd, arg);
    }
}
