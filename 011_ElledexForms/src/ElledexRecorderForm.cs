/*
 * Hosts a ribbon window around an ElledexRecorder. Assigning the ElledexRecorder property detaches
 * the form's handlers from the previous recorder and attaches them to the new one, and the
 * recTimer property does the same for its Tick handler. Initialize needs a recorder already
 * assigned, because it hands it the form's Windows Media Player control and the file to edit,
 * fills the hot-key combo boxes from enum names and starts the timer. SetSkipTime copies the
 * settings' skip time into both the recorder and the ribbon edit field.
 */
using PGK.Extensions;
namespace Elledex.Forms
{
    public partial class ElledexRecorderForm : global::DevExpress.XtraBars.Ribbon.RibbonForm
    {
        /// <summary>
        /// Explicit accessors combine and remove delegates on the RecordFinishedEvent backing
        /// field, so callers subscribe with ordinary += and -=.
        /// </summary>
        public event RecordFinishedEventHandler RecordFinished
        {
            add
            {
                RecordFinishedEvent = (RecordFinishedEventHandler)global::System.Delegate.Combine(RecordFinishedEvent, value);
            }

            remove
            {
                RecordFinishedEvent = (RecordFinishedEventHandler)global::System.Delegate.Remove(RecordFinishedEvent, value);
            }
        }

        public virtual global::Elledex.Forms.ElledexRecorder ElledexRecorder
        {
            get
            {
                return _ElledexRecorder;
            }

            // Synchronized locks on the form instance, so concurrent assignments cannot interleave
            // their unsubscribe and resubscribe steps.
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                // Delegates for the same instance method compare equal, so the ones built here let
                // the -= lines below remove the handlers that an earlier assignment added.
                global::Elledex.Forms.ElledexRecorder.CloseFormEventHandler CloseFormEventHandler = CloseForm;
                global::Elledex.Forms.ElledexRecorder.NewLengthEventHandler NewLengthEventHandler = wmp_NewLength;
                global::Elledex.Forms.ElledexRecorder.NewStateEventHandler NewStateEventHandler = ElledexRecorder_NewState;
                global::Elledex.Forms.ElledexRecorder.NewRecModeEventHandler NewRecModeEventHandler = ElledexRecorder_NewRecMode;
                global::Elledex.Forms.ElledexRecorder.NewRecButtonStateEventHandler NewRecButtonStateEventHandler = wmp_NewRecButtonState;
                global::Elledex.Forms.ElledexRecorder.FileReadyEventHandler FileReadyEventHandler = wmp_FileReady;
                global::Elledex.Forms.ElledexRecorder.PlayModusStateChangedEventHandler PlayModusStateChangedEventHandler = ElledexRecorder_PlayModusStateChanged;
                if (_ElledexRecorder != null)
                {
                    _ElledexRecorder.CloseForm -= CloseFormEventHandler;
                    _ElledexRecorder.NewLength -= NewLengthEventHandler;
                    _ElledexRecorder.NewState -= NewStateEventHandler;
                    _ElledexRecorder.NewRecMode -= NewRecModeEventHandler;
                    _ElledexRecorder.NewRecButtonState -= NewRecButtonStateEventHandler;
                    _ElledexRecorder.FileReady -= FileReadyEventHandler;
                    _ElledexRecorder.PlayModusStateChanged -= PlayModusStateChangedEventHandler;
                }

                _ElledexRecorder = value;
                // Assigning null is allowed: the old recorder is detached and nothing new is
                // attached.
                if (_ElledexRecorder != null)
                {
                    _ElledexRecorder.CloseForm += CloseFormEventHandler;
                    _ElledexRecorder.NewLength += NewLengthEventHandler;
                    _ElledexRecorder.NewState += NewStateEventHandler;
                    _ElledexRecorder.NewRecMode += NewRecModeEventHandler;
                    _ElledexRecorder.NewRecButtonState += NewRecButtonStateEventHandler;
                    _ElledexRecorder.FileReady += FileReadyEventHandler;
                    _ElledexRecorder.PlayModusStateChanged += PlayModusStateChangedEventHandler;
                }
            }
        }

        private global::System.Windows.Forms.Timer recTimer
        {
            get
            {
                return _recTimer;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                // The handler is removed from the old timer before the swap, so replacing the
                // timer never leaves it wired to both timers.
                global::System.EventHandler obj = recTimer_Tick;
                if (_recTimer != null)
                {
                    _recTimer.Tick -= obj;
                }

                _recTimer = value;
                if (_recTimer != null)
                {
                    _recTimer.Tick += obj;
                }
            }
        }

        private void Initialize()
        {
            try
            {
                // BeginInit is matched by EndInit in the finally block, so the ribbon leaves init
                // mode even when a setup step throws.
                RibbonControl.BeginInit();
                if (Subject.IsNotEmpty())
                {
                    Text = "ElledexRecorder ({0})".FormatWith(Subject);
                }

                LadeFormSettings();
                ElledexRecorder.WmpInstanz = AxWindowsMediaPlayer1;
                // The button's Tag holds the current record state's enum member name as text.
                BarButtonItemChangeRecStatus.Tag = global::System.Enum.GetName(ElledexRecorder.CurrentRecState.GetType(), ElledexRecorder.CurrentRecState);
                RepositoryItemComboBoxHotKey.Items.AddRange(global::System.Enum.GetNames(typeof(global::System.Windows.Forms.Keys)));
                RepositoryItemComboBoxModKey.Items.AddRange(global::System.Enum.GetNames(typeof(HotKeys.ModKey)));
                // An empty WavFilePath marks this as a new recording, yet the empty path is still
                // passed to FileToEdit below.
                if (WavFilePath.IsEmpty())
                {
                    flagNewFile = true;
                }

                ElledexRecorder.FileToEdit = WavFilePath;
                // An interval of 100 ms makes recTimer_Tick run about ten times a second.
                recTimer.Interval = 100;
                recTimer.Start();
            }
            catch (global::System.Exception ex)
            {
                // A failure in any step is reported and not rethrown, so the form still opens, but
                // the steps after the failing one are skipped.
                global::Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(ex);
                global::Elledex.Core.Common.ShowError(ex, true, "");
                global::Microsoft.VisualBasic.CompilerServices.ProjectData.ClearProjectError();
            }
            finally
            {
                RibbonControl.EndInit();
            }

        }

        public void SetSkipTime()
        {
            // Values below 1, including zero and negatives, are replaced by 5 and written back to
            // settings. For example, 0.5 becomes 5, while 1 is kept as 1.
            if (settings.SkipTime < 1d)
            {
                settings.SkipTime = 5d;
            }

            ElledexRecorder.SkipLength = settings.SkipTime;
            BarEditItemSkipTime.EditValue = settings.SkipTime;
        }
    }
}
