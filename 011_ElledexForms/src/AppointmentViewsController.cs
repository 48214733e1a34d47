/*
 * Opens the appointment views window as one shared instance, reusing it across calls and creating
 * a new one after the previous window has been disposed. ShowForm first shows a wait form with
 * German loading captions. It then restores, shows and activates the window, and closes the wait
 * form in a finally block. All state lives in one static field, read through a private property.
 */
using System;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using DevExpress.XtraSplashScreen;
using DevExpress.XtraWaitForm;
using PGK.Extensions;
using Elledex.Core;
using Microsoft.VisualBasic.CompilerServices;

namespace Elledex.Forms
{
    public class AppointmentViewsController
    {

        public AppointmentViewsController()
        {
        }

        private static AppointmentViewsForm appointmentViewsForm
        {
            get
            {
                return _appointmentViewsForm;
            }

            // Synchronized on a static accessor locks on the type, so concurrent setters swap the
            // field and its event subscription one at a time.
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                // Removal works with a freshly created delegate because delegates compare equal by
                // target and method.
                var handler = new FormClosedEventHandler(_AppointmentViewsForm_FormClosed);
                AppointmentViewsForm appointmentViewsForm = _appointmentViewsForm;
                if (appointmentViewsForm != null)
                {
                    appointmentViewsForm.FormClosed -= handler;
                }
                _appointmentViewsForm = value;
                appointmentViewsForm = _appointmentViewsForm;
                if (appointmentViewsForm != null)
                {
                    appointmentViewsForm.FormClosed += handler;
                }
            }
        }

        public static AppointmentViewsForm ShowForm()
        {
            try
            {
                // A closed form is disposed while the field still refers to it; clearing the field
                // here lets the null check below build a new window.
                if (appointmentViewsForm != null && appointmentViewsForm.IsDisposed)
                {
                    appointmentViewsForm = null;
                }

                try
                {
                    // Any failure while showing or configuring the wait form is swallowed below,
                    // so it cannot stop the window from opening.
                    SplashScreenManager.ShowForm(appointmentViewsForm, typeof(ProgressWaitForm), true, true, false, 1000);
                    SplashScreenManager splashScreenManager = SplashScreenManager.Default;
                    // Captions and commands are sent only when the active splash is a wait form.
                    if (splashScreenManager is not null && splashScreenManager.ActiveSplashFormTypeInfo.Mode == Mode.WaitForm)
                    {
                        (SplashScreenManager.Default)?.SetWaitFormCaption("Termine werden geladen...");
                        (SplashScreenManager.Default)?.SetWaitFormDescription("Die Wartezeit ist abhängig von der Outlook-Anbindung");
                        (SplashScreenManager.Default)?.SendCommand(ProgressWaitForm.WaitFormCommand.ChangeShowOnTopMode, ShowFormOnTopMode.AboveAll);
                        (SplashScreenManager.Default)?.SendCommand(ProgressWaitForm.WaitFormCommand.ChangeVisibilityProgressbar, false);
                    }
                }
                catch (Exception ex)
                {
                    ProjectData.SetProjectError(ex);
                    ProjectData.ClearProjectError();
                }
                if (appointmentViewsForm.IsNull())
                {
                    _appointmentViewsForm = new AppointmentViewsForm();
                }

                // Show and Activate leave a minimized window minimized, so its state is reset
                // first.
                if (appointmentViewsForm.WindowState == FormWindowState.Minimized)
                {
                    appointmentViewsForm.WindowState = FormWindowState.Normal;
                }

                appointmentViewsForm.Show();
                appointmentViewsForm.Activate();
                
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                ex.Show("");
                ProjectData.ClearProjectError();
            }
            finally
            {
                // Runs on success and on error, so the wait form never stays open.
                SplashScreenManager.CloseForm(false);
            }

            // If creating the window threw, the error has already been shown and this returns
            // null.
            return appointmentViewsForm;
        }

        private static void _AppointmentViewsForm_FormClosed(object sender, FormClosedEventArgs e)
        {
            _appointmentViewsForm = null;
        }

        private static AppointmentViewsForm _appointmentViewsForm;
    }
}
