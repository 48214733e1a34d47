/*
 * A small dialog shows a caption, a description, a progress bar and a cancel button that stays
 * hidden until a cancel action is set. The constructor lays out the controls, and callers then
 * change the form only through ProcessCommand. ProcessCommand moves each call onto the form's UI
 * thread before switching on the command. The cancel action stored by one command is the state
 * that the button's click handler reads later.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.XtraWaitForm;

namespace Elledex.Core
{
    /// <summary>
    /// The wait form with a progress bar that 009, 011 and 017 show through SplashScreenManager and
    /// steer with SendCommand(WaitFormCommand, argument).
    /// </summary>
    public class ProgressWaitForm : WaitForm
    {
        public enum WaitFormCommand
        {
            ChangeVisibilityProgressbar,
            ChangeTopLevel,
            ChangeShowOnTopMode,
            CloseForm,
            PerformStepProgressBar,
            ResetProgressBar,
            SetBarIndeterminate,
            SetCancelAction,
            SetCaption,
            SetDescription,
            SetMaximum,
            SetProgressBarMaxValue,
            SetProgressBarValue
        }

        private readonly Label labelCaption = new Label { Dock = DockStyle.Top, Height = 24, Text = "Bitte warten..." };
        private readonly Label labelDescription = new Label { Dock = DockStyle.Top, Height = 20, Text = "Laden..." };
        private readonly ProgressBar progressBar = new ProgressBar { Dock = DockStyle.Top, Height = 18, Step = 1 };
        private readonly Button buttonCancel = new Button { Dock = DockStyle.Bottom, Text = "Abbrechen", Visible = false };
        /// <summary>
        /// Set only through the SetCancelAction command; while it is null the button stays hidden.
        /// </summary>
        private Action cancelAction;

        public ProgressWaitForm()
        {
            FormBorderStyle = FormBorderStyle.FixedDialog;
            ControlBox = false;
            ShowInTaskbar = false;
            Size = new Size(320, 130);
            // Docked controls are added bottom to top because the last one added is laid out
            // first, which puts the caption at the very top.
            Controls.Add(buttonCancel);
            Controls.Add(progressBar);
            Controls.Add(labelDescription);
            Controls.Add(labelCaption);
            // The action is read at click time, so a later SetCancelAction takes effect without
            // rewiring the handler, and a null action makes the click do nothing.
            buttonCancel.Click += (s, e) => cancelAction?.Invoke();
        }

        public override void SetCaption(string caption) => labelCaption.Text = caption;
        public override void SetDescription(string description) => labelDescription.Text = description;

        public override void ProcessCommand(Enum cmd, object arg)
        {
            if (InvokeRequired)
            {
                // BeginInvoke queues the call and returns at once, so a worker thread never waits
                // for the form to handle the command.
                BeginInvoke(new Action(() => ProcessCommand(cmd, arg)));
                return;
            }
            switch ((WaitFormCommand)cmd)
            {
                case WaitFormCommand.ChangeVisibilityProgressbar: progressBar.Visible = Convert.ToBoolean(arg); break;
                case WaitFormCommand.ChangeTopLevel: TopMost = Convert.ToBoolean(arg); break;
                // Any non-zero number turns TopMost on, and zero turns it off.
                case WaitFormCommand.ChangeShowOnTopMode: TopMost = Convert.ToInt32(arg) != 0; break;
                case WaitFormCommand.CloseForm: Close(); break;
                case WaitFormCommand.PerformStepProgressBar:
                    // When arg is null the bar's Step of 1 is added instead, and the result stops
                    // at Maximum: Value 95, Maximum 100, arg 10 gives 100.
                    progressBar.Value = Math.Min(progressBar.Maximum, progressBar.Value + (arg == null ? progressBar.Step : Convert.ToInt32(arg)));
                    break;
                case WaitFormCommand.ResetProgressBar: progressBar.Value = progressBar.Minimum; break;
                case WaitFormCommand.SetBarIndeterminate: progressBar.Style = Convert.ToBoolean(arg) ? ProgressBarStyle.Marquee : ProgressBarStyle.Blocks; break;
                case WaitFormCommand.SetCancelAction:
                    // An argument that isn't an Action clears the stored action and hides the
                    // button.
                    cancelAction = arg as Action;
                    buttonCancel.Visible = cancelAction != null;
                    break;
                case WaitFormCommand.SetCaption: SetCaption(Convert.ToString(arg)); break;
                case WaitFormCommand.SetDescription: SetDescription(Convert.ToString(arg)); break;
                case WaitFormCommand.SetMaximum:
                // Both commands set the same maximum, and a negative value becomes 0.
                case WaitFormCommand.SetProgressBarMaxValue: progressBar.Maximum = Math.Max(0, Convert.ToInt32(arg)); break;
                // The value is clamped to the bar's range: with a range of 0 to 100, 150 gives 100
                // and -5 gives 0.
                case WaitFormCommand.SetProgressBarValue: progressBar.Value = Math.Max(progressBar.Minimum, Math.Min(progressBar.Maximum, Convert.ToInt32(arg))); break;
            }
        }
    }
}
