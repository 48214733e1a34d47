/*
 * Shows a TimerControl in a fixed-layout dialog with OK and Cancel buttons, and ties the control's
 * lifetime to the form's events. On Shown it stops the default splash screen from changing top
 * level, adjusts size and position in touch mode, activates the control and subscribes to the
 * report check box. FormClosing validates children and disposes that subscription, and FormClosed
 * deactivates the control and turns ChangeTopLevel back on. ForceReport becomes true once that
 * check box is checked. Ctrl+E or Ctrl+S on either button clicks OK.
 */
using System;
using DevExpress.XtraEditors;
using Elledex.Core;
using static Elledex.Core.Common;
using Elledex.Enums;
namespace Elledex.Forms
{
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    public class TimerForm : DevExpress.XtraEditors.XtraForm
    {
        /// <summary>
        /// Backing field for ForceReport. Within this class only CheckCreateReport_CheckedChanged
        /// writes it, and only ever with true.
        /// </summary>
        private bool _ForceReport;

        /// <summary>
        /// Holds the CheckedChanged subscription added in TimerForm_Shown and is disposed in
        /// TimerForm_FormClosing.
        /// </summary>
        private readonly System.Reactive.Disposables.CompositeDisposable dispColl;
        public TimerForm()
        {
            // The handlers are attached before InitializeComponent runs, and dispColl exists
            // before any of them can fire.
            FormClosed += new System.Windows.Forms.FormClosedEventHandler(TimerForm_FormClosed);
            FormClosing += new System.Windows.Forms.FormClosingEventHandler(TimerForm_FormClosing);
            Shown += new System.EventHandler(TimerForm_Shown);
            dispColl = new();
            InitializeComponent();
        }

        // Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.

        [System.Diagnostics.DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            try
            {
                if (disposing && components is not null)
                {
                    components.Dispose();
                }
            }
            finally
            {
                base.Dispose(disposing);
            }
        }

        // Wird vom Windows Form-Designer benötigt.
        private System.ComponentModel.IContainer components;
        [global::System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            components = new System.ComponentModel.Container();
            ButtonOK = new DevExpress.XtraEditors.SimpleButton();
            ButtonCancel = new DevExpress.XtraEditors.SimpleButton();
            TimerControl1 = new TimerControl();
            ContainerFixComponent1 = new Elledex.VisualStudioHelper.ContainerFixComponent(components);
            SuspendLayout();
            // 
            // ButtonOK
            // 
            ButtonOK.Anchor = (System.Windows.Forms.AnchorStyles)(System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right);
            ButtonOK.DialogResult = System.Windows.Forms.DialogResult.OK;
            ButtonOK.Location = new System.Drawing.Point(184, 337);
            ButtonOK.Name = "ButtonOK";
            ButtonOK.Size = new System.Drawing.Size(91, 23);
            ButtonOK.TabIndex = 9;
            ButtonOK.Text = "&OK";
            // 
            // ButtonCancel
            // 
            ButtonCancel.Anchor = (System.Windows.Forms.AnchorStyles)(System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right);
            ButtonCancel.AutoWidthInLayoutControl = true;
            ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            ButtonCancel.Location = new System.Drawing.Point(281, 337);
            ButtonCancel.Name = "ButtonCancel";
            ButtonCancel.Size = new System.Drawing.Size(101, 23);
            ButtonCancel.TabIndex = 28;
            ButtonCancel.Text = "&Abbrechen";
            // 
            // TimerControl1
            // 
            TimerControl1.Anchor = (System.Windows.Forms.AnchorStyles)(System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right);
            TimerControl1.AppointmentSubject = null;
            TimerControl1.AutoSize = true;
            TimerControl1.GroupTimeVisibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always;
            TimerControl1.Location = new System.Drawing.Point(2, 2);
            TimerControl1.Name = "TimerControl1";
            TimerControl1.Size = new System.Drawing.Size(388, 329);
            TimerControl1.TabIndex = 29;
            TimerControl1.TimerInfos = null;
            // 
            // TimerForm
            // 
            AcceptButton = ButtonOK;
            AutoScaleDimensions = new System.Drawing.SizeF(6.0f, 13.0f);
            AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            AutoSize = true;
            ClientSize = new System.Drawing.Size(394, 372);
            Controls.Add(TimerControl1);
            Controls.Add(ButtonCancel);
            Controls.Add(ButtonOK);
            IconOptions.ImageUri.Uri = "NewAppointment";
            MaximizeBox = false;
            MaximumSize = new System.Drawing.Size(600, 800);
            MinimizeBox = false;
            MinimumSize = new System.Drawing.Size(396, 404);
            Name = "TimerForm";
            ShowInTaskbar = false;
            StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            Text = "Timer Informationen";
            ResumeLayout(false);
            PerformLayout();
        }

        internal virtual DevExpress.XtraEditors.SimpleButton ButtonOK
        {
            get
            {
                return _ButtonOK;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                // The handler is removed from the previous button before it is attached to the new
                // one, so a replaced button keeps no handler and the handler is never attached
                // twice.
                System.Windows.Forms.KeyEventHandler eventHandler = ButtonOK_Keydown;
                var button = _ButtonOK;
                if (button is not null)
                {
                    button.KeyDown -= eventHandler;
                }

                _ButtonOK = value;
                button = _ButtonOK;
                if (button is not null)
                {
                    button.KeyDown += eventHandler;
                }
            }
        }

        [global::System.Runtime.CompilerServices.AccessedThroughProperty("ButtonOK")]
        private DevExpress.XtraEditors.SimpleButton _ButtonOK;
        internal virtual DevExpress.XtraEditors.SimpleButton ButtonCancel
        {
            get
            {
                return _ButtonCancel;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                // Both buttons share ButtonOK_Keydown, so the shortcuts work whichever of them has
                // focus.
                System.Windows.Forms.KeyEventHandler eventHandler = ButtonOK_Keydown;
                var button = _ButtonCancel;
                if (button is not null)
                {
                    button.KeyDown -= eventHandler;
                }

                _ButtonCancel = value;
                button = _ButtonCancel;
                if (button is not null)
                {
                    button.KeyDown += eventHandler;
                }
            }
        }

        [global::System.Runtime.CompilerServices.AccessedThroughProperty("ButtonCancel")]
        private DevExpress.XtraEditors.SimpleButton _ButtonCancel;
        internal virtual TimerControl TimerControl1
        {
            get
            {
                return _TimerControl1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                // Unlike the button setters, this one attaches no event handlers.
                _TimerControl1 = value;
            }
        }

        [global::System.Runtime.CompilerServices.AccessedThroughProperty("TimerControl1")]
        private TimerControl _TimerControl1;
        internal virtual Elledex.VisualStudioHelper.ContainerFixComponent ContainerFixComponent1
        {
            get
            {
                return _ContainerFixComponent1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _ContainerFixComponent1 = value;
            }
        }

        [global::System.Runtime.CompilerServices.AccessedThroughProperty("ContainerFixComponent1")]
        private Elledex.VisualStudioHelper.ContainerFixComponent _ContainerFixComponent1;
        public bool ForceReport
        {
            get
            {
                return _ForceReport;
            }

            set
            {
                _ForceReport = value;
            }
        }

        /// <summary>
        /// The control is deactivated first. Sending true here reverses the false sent in
        /// TimerForm_Shown.
        /// </summary>
        private void TimerForm_FormClosed(object sender, System.Windows.Forms.FormClosedEventArgs e)
        {

            // Splash screen is created per-thread.
            // We unblock main window closing by disabling WaitFormCommand.ChangeTopLevel functionality when closing form.
            TimerControl1.Deactivate();
            // Default is null when no splash screen manager is active, so the command is only sent
            // when one exists.
            var splash = DevExpress.XtraSplashScreen.SplashScreenManager.Default;
            if (splash is not null)
            {
                splash.SendCommand(ProgressWaitForm.WaitFormCommand.ChangeTopLevel, true);
            }
        }

        /// <summary>
        /// An exception from ValidateChildren is swallowed, and its result is ignored, so
        /// validation never stops the form from closing. The finally block always releases the
        /// subscription.
        /// </summary>
        private void TimerForm_FormClosing(object sender, System.Windows.Forms.FormClosingEventArgs e)
        {
            try
            {
                ValidateChildren();
            }
            catch (Exception)
            {
            }
            finally
            {
                dispColl.Dispose();
            }
        }

        private void TimerForm_Shown(object sender, System.EventArgs e)
        {
            {
                // Turns off ChangeTopLevel while this dialog is open; TimerForm_FormClosed turns
                // it back on.
                var splash = DevExpress.XtraSplashScreen.SplashScreenManager.Default;
                if (splash is not null)
                    splash.SendCommand(ProgressWaitForm.WaitFormCommand.ChangeTopLevel, false);
            }

            // Touch->Form is placed in the middle of the screen which we don't want wen we are in TouchMode
            if (DevExpress.XtraEditors.WindowsFormsSettings.TouchUIMode == DevExpress.LookAndFeel.TouchUIMode.True)
            {
                // The form moves to the top of the screen, keeping its X. For example, a height of
                // 404 becomes 604, which is below the 800 limit set by MaximumSize.
                Height += 200;
                var p = Location;
                Location = new System.Drawing.Point(p.X, 0);
            }

            TimerControl1.Activate();
            // Only on one named machine with the internal licence flag set, the memo gets focus
            // and a Left key press is sent to it.
            if (OIConfig.IsLizenzFSIntern && Environment.MachineName == "DEVBOX-01")
            {
                TimerControl1.TerminTextMemoEdit.Focus();
                System.Windows.Forms.SendKeys.Send("{LEFT}");
            }

            // The subscription is made after Activate and is stored in dispColl so it ends when
            // the form closes.
            dispColl.Add(TimerControl1.CheckEditTerminCreateReport.GetEventAsObservable("CheckedChanged").Subscribe(_ => CheckCreateReport_CheckedChanged()));
        }

        /// <summary>
        /// Unchecking the box does not reset ForceReport, so one check keeps it true for the rest
        /// of this form's life.
        /// </summary>
        private void CheckCreateReport_CheckedChanged()
        {
            if (TimerControl1.CheckEditTerminCreateReport.Checked)
            {
                ForceReport = true;
            }
        }

        /// <summary>
        /// Escape closes the form directly and returns true so the key is not processed further;
        /// every other key gets the base behaviour.
        /// </summary>
        protected override bool ProcessDialogKey(System.Windows.Forms.Keys keyData)
        {
            if (keyData == System.Windows.Forms.Keys.Escape)
            {
                Close();
                return true;
            }
            else
            {
                return base.ProcessDialogKey(keyData);
            }
        }

        /// <summary>
        /// E or S without Ctrl does nothing here, because it falls through to the Escape test,
        /// which fails.
        /// </summary>
        private void ButtonOK_Keydown(object sender, System.Windows.Forms.KeyEventArgs e)
        {
            if (e.KeyCode == System.Windows.Forms.Keys.E || e.KeyCode == System.Windows.Forms.Keys.S)
            {
                if (e.Control)
                {
                    ButtonOK.PerformClick();
                    return;
                }
            }

            // Escape on a focused button clicks Cancel, which has DialogResult.Cancel.
            if (e.KeyCode == System.Windows.Forms.Keys.Escape)
            {
                ButtonCancel.PerformClick();
            }
        }
    }
}
