/*
 * Handles the report designer form's UI events: it keeps two check boxes mutually exclusive,
 * drives a timer that marks the active report as saved in preview-only mode, and exports the
 * current report to PDF for a task or for the file-import folder. The save button sets a flag that
 * FormClosed reads to decide whether the temporary directory survives closing. Two start events
 * both route to Start.
 */
using PGK.Extensions;
namespace Elledex.Forms
{
    using Elledex.Core;
    using Microsoft.VisualBasic;
    using Microsoft.VisualBasic.CompilerServices;
    using System;
    using System.IO;
    using System.Runtime.CompilerServices;
    using System.Windows.Forms;

    public partial class ReportDesignerForm : DevExpress.XtraBars.Ribbon.RibbonForm
    {
        /// <summary>
        /// Keeps the two check boxes opposite. Setting the other box raises its own CheckedChanged,
        /// which writes back the value the first box already has, so the mirroring stops after one
        /// round.
        /// </summary>
        private void CheckEditWorkOK_CheckedChanged(object sender, EventArgs e)
        {
            if ((sender == this.CheckEditWorkOK))
            {
                this.CheckEditWorkNotOK.Checked = !this.CheckEditWorkOK.Checked;
            }
            else
            {
                this.CheckEditWorkOK.Checked = !this.CheckEditWorkNotOK.Checked;
            }
        }

        private System.Windows.Forms.Timer previewStateTimer
        {
            get
            {
                return this._previewStateTimer;
            }
            // Synchronized locks on the form instance, so concurrent swaps of the timer cannot
            // interleave the unhook and hook steps.
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                // Unhooks the old timer before hooking the new one so only the current timer
                // drives OnPreviewStateTimerTick and a replaced timer never fires it.
                EventHandler handler = new EventHandler(this.OnPreviewStateTimerTick);
                System.Windows.Forms.Timer component = this._previewStateTimer;
                if (component != null)
                {
                    component.Tick -= handler;
                }
                this._previewStateTimer = value;
                component = this._previewStateTimer;
                if (component != null)
                {
                    component.Tick += handler;
                }
            }
        }

        /// <summary>
        /// Runs on each timer tick. When a report has been loaded and only the preview is shown, it
        /// sets the active panel's state to Saved. Any exception stops the timer so the failure is
        /// not repeated on every tick.
        /// </summary>
        private void ApplyPreviewState()
        {
            try
            {
                if ((this.lastReport.IsNotNull() && this.ShowPreviewOnly))
                {
                    this.XrDesignMdiController1.ActiveDesignPanel.ReportState = DevExpress.XtraReports.UserDesigner.ReportState.Saved;
                }
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                this.previewStateTimer.Stop();
                ProjectData.ClearProjectError();
            }
        }

        private void BarButtonItemSaveToTask_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            string path;
            try
            {
                base.DialogResult = DialogResult.OK;
                // A binary, case-sensitive caption match closes the form at once with OK. The
                // return skips the flag below, so FormClosed still deletes the temporary
                // directory.
                if (Operators.CompareString(this.BarButtonItemSaveToTask.Caption, MassenAbrechnung, false) == 0)
                {
                    base.Close();
                    return;
                }
                else
                {
                    try
                    {
                        // Clears leftovers from an earlier export. Errors, such as a missing
                        // directory, are swallowed so CreateDirectory always runs.
                        Directory.Delete(Conversions.ToString(this.tmpDirPath), true);
                    }
                    catch (Exception ex)
                    {
                        ProjectData.SetProjectError(ex);
                        ProjectData.ClearProjectError();
                    }
                    Directory.CreateDirectory(Conversions.ToString(this.tmpDirPath));
                    // The file name is the enum name plus the short time with colons replaced, for
                    // example 14:05 becomes 14_05, because colons are not allowed in Windows file
                    // names.
                    path = Path.Combine(Conversions.ToString(this.tmpDirPath), string.Format("{0}{1}.pdf", Elledex.Core.ReportGenerator.SpecialAppointmentTyp.Stundennachweis.ToString(), DateAndTime.Now.ToShortTimeString().Replace(":", "_")));
                    if (this.OITaskID.IsNotEmptyOrWhiteSpace())
                    {
                        DevExpress.XtraReports.Design.ReportTabControl reportTabControl = (DevExpress.XtraReports.Design.ReportTabControl) this.XrDesignMdiController1.ActiveDesignPanel.GetService(typeof(DevExpress.XtraReports.Design.ReportTabControl));
                        if (reportTabControl != null)
                        {
                            // Nothing is exported when the tab control service is missing, but the
                            // path is still handed on below.
                            reportTabControl.PrintingSystem.ExportToPdf(path);
                        }
                        // An activity form that is already open for this task gets the PDF
                        // attached. Otherwise one is opened from the task ID with the file.
                        ActivityForm form = Elledex.Core.ActivityExtension.FindActivityForm(this.OITaskID) as ActivityForm;
                        if (form.IsNull<ActivityForm>())
                        {
                            ActivityFormController.ShowActivityFromOITaskID(this.OITaskID, path);
                        }
                        else
                        {
                            form.AddDocumentToActivities(path, false, null, null);
                        }
                    }
                    else if (this.ShowMsgBox(StringExtensions.FormatWith("Es ist keine VorgangsID hinterlegt.{0}{0}Möchten Sie die Datei im Fileimport-Ordner zur Zuordnung speichern?", new object[] { "\r\n" }), MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk) == DialogResult.Yes)
                    {
                        string importPath = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "ElledexFileImport", StringExtensions.FormatWith("Stundennachweis{0}.pdf", new object[] { DateAndTime.Now.ToShortTimeString().Replace(":", "_") }));
                        DevExpress.XtraReports.Design.ReportTabControl reportTabControl = (DevExpress.XtraReports.Design.ReportTabControl) this.XrDesignMdiController1.ActiveDesignPanel.GetService(typeof(DevExpress.XtraReports.Design.ReportTabControl));
                        if (reportTabControl != null)
                        {
                            // Exports to the temporary path first, then moves the file into the
                            // user's import folder under its own time-stamped name.
                            reportTabControl.PrintingSystem.ExportToPdf(path);
                        }
                        File.Move(path, importPath);
                    }
                }
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                // Reports the error, after which the method falls through and still sets the flag
                // and closes.
                ex.Show("");
                ProjectData.ClearProjectError();
            }
            // Set on every path that reaches here, including a declined prompt or an error, so the
            // exported PDF handed to an activity is not deleted when FormClosed runs.
            this.flagDoNotDeletTempDirPath = true;
            base.Close();
        }

        private void ReportDesignerForm_FormClosed(object sender, FormClosedEventArgs e)
        {
            try
            {
                // The flag is stored as an object and converted to a Boolean. The temporary
                // directory is removed only when no save path set it. Delete failures are ignored.
                if (Conversions.ToBoolean(Operators.NotObject(this.flagDoNotDeletTempDirPath)))
                {
                    Directory.Delete(Conversions.ToString(this.tmpDirPath), true);
                }
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                ProjectData.ClearProjectError();
            }
        }

        /// <summary>
        /// Both start events run the same Start routine.
        /// </summary>
        private void OnStartRequested(object sender, EventArgs e)
        {
            this.Start();
        }

        private void OnStartRequestedSecond(object sender, EventArgs e)
        {
            this.Start();
        }

        private void OnPreviewStateTimerTick(object sender, EventArgs e)
        {
            this.ApplyPreviewState();
        }

        public partial class SaveCommandHandler : DevExpress.XtraReports.UserDesigner.ICommandHandler
        {
            /// <summary>
            /// The design panel reference this command handler holds.
            /// </summary>
            private DevExpress.XtraReports.UserDesigner.XRDesignPanel panel;
        }
    }
}
