/*
 * Keeps the end of the bound appointment row in step with the start time and duration editors, and
 * switches the control between a fresh row and an active state. Each editor handler recomputes
 * only the end, from a start and a duration. A handler does nothing until a row is bound and its
 * editor holds a value of the expected type. Activate enables the control and replaces any pending
 * delayed spellchecker start with a new one.
 */
using System;
using System.Threading.Tasks;
using Elledex.Core;

namespace Elledex.Forms
{
    public partial class TimerControl : DevExpress.XtraEditors.XtraUserControl
    {

        [PostSharp.Patterns.Diagnostics.Log()]
        private void StartTimeEdit_EditValueChanged(object sender, EventArgs e)
        {
            try
            {
                if (TimerInfos.IsNotNull() && StartTimeEdit.EditValue is DateTime)
                {
                    // The start comes from the editor and the duration from the row, so moving the
                    // start keeps the length. For example, a start of 9:00 with a 1:30 duration
                    // gives an end of 10:30.
                    TimerInfos._End = StartTimeEdit.Time.Add(TimerInfos.Duration);
                }
            }
            catch (Exception ex)
            {
                throw;
            }
        }

        [PostSharp.Patterns.Diagnostics.Log()]
        private void DurationEdit1_EditValueChanged(object sender, EventArgs e)
        {
            try
            {
                if (TimerInfos.IsNotNull() && StartDateEdit.EditValue is DateTime && StartTimeEdit.EditValue is DateTime)
                {
                    TimerInfos._End = ((DateTime)StartTimeEdit.EditValue).Add(TimerInfos.Duration);
                }
            }
            catch (Exception ex)
            {
                throw;
            }
        }

        [PostSharp.Patterns.Diagnostics.Log()]
        private void TerminDurationEdit_DurationChanged(object sender, EventArgs e)
        {
            try
            {
                if (TimerInfos.IsNotNull() && TerminDurationEdit.EditValue is TimeSpan)
                {
                    // Here the start comes from the row and the duration from the editor, so
                    // changing the duration moves only the end.
                    TimerInfos._End = TimerInfos.Start.Add(TerminDurationEdit.Duration);
                }
            }
            catch (Exception ex)
            {
                throw;
            }
        }

        public void ResetTimerInfos()
        {
            // The table only supplies a row with the right schema. The row is not added to it, and
            // the table is disposed right after.
            using (Core.dsTermin.TerminDataTable dt = new Core.dsTermin.TerminDataTable())
            {
                _timerInfos = dt.NewTerminRow();
                TerminRowBindingSource.DataSource = TimerInfos;

            }

            Deactivate();
        }

        [PostSharp.Patterns.Diagnostics.Log()]
        public void Activate()
        {
            try
            {
                Enabled = true;

                if (spellcheckerCTS.IsNotNull())
                {
                    if (spellcheckerCTS.IsCancellationRequested == false)
                    {
                        if (spellcheckerCTS.Token.IsNotNull())
                        {
                            if (!spellcheckerCTS.Token.IsCancellationRequested)
                            {
                                // A still-pending delayed start is cancelled so repeated
                                // activation does not queue several spellchecker initializations.
                                spellcheckerCTS.Cancel();
                                spellcheckerCTS.Dispose();
                            }
                        }
                    }
                }

                if (Core.SpellChecker.SpellcheckerGlobal.IsNotNull())
                {
                    spellcheckerCTS = new System.Threading.CancellationTokenSource();
                    // Initialization runs two seconds after activation on the new token, and
                    // exceptions from the task are ignored.
                    System.Threading.Tasks.Task.Factory.StartNewDelayed(2000, new Action(ScheduleSpellcheckInit), spellcheckerCTS.Token).IgnoreExceptions();
                }
            }
            catch (Exception ex)
            {
                throw;
            }
        }
    }
}
