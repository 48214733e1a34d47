using System;
using System.IO;
using System.Windows.Forms;
using Elledex.Core;

namespace Elledex.Forms
{
    public partial class ElledexRecorderForm
    {
        /// <summary>
        /// Each activation gives keyboard focus to the media player control.
        /// </summary>
        private void ElledexRecorderForm_Activated(object sender, EventArgs e)
        {
            AxWindowsMediaPlayer1.Focus();
        }

        /// <summary>
        /// Runs after FormClosing is done with the recorder, then drops the recorder reference and
        /// unregisters hotkeys "1" to "5".
        /// </summary>
        private void ElledexRecorderForm_FormClosed(object sender, FormClosedEventArgs e)
        {
            // Exceptions here are swallowed so SpeichereFormSettings below still runs.
            try
            {
                ElledexRecorder = null;
                GlobalHotKey.RemoveHotKey("1");
                GlobalHotKey.RemoveHotKey("2");
                GlobalHotKey.RemoveHotKey("3");
                GlobalHotKey.RemoveHotKey("4");
                GlobalHotKey.RemoveHotKey("5");
            }
            catch (Exception)
            {
            }

            SpeichereFormSettings();
        }


        // Needs for closing Forms modal
        private void CloseForm()
        {
            // attention: this CloseForm is not a Form Event
            Close();
        }

        /// <summary>
        /// Decides whether the close goes ahead; an exception is shown via Common.ShowError and the
        /// close then proceeds.
        /// </summary>
        private void ElledexRecorderForm_FormClosing(object sender, FormClosingEventArgs e)
        {
            try
            {
                // Only a recording file with data leads to the save step. If the file is missing,
                // FileInfo.Length throws and control goes to the error handler.
                if (ElledexRecorder.CurrentRecFile != null && new FileInfo(ElledexRecorder.CurrentRecFile).Length > 0L)
                {
                    // A true result from SaveFile cancels the close before the closing flag is
                    // set.
                    e.Cancel = ElledexRecorder.SaveFile();
                    if (e.Cancel)
                        return;
                }
                // The flag is already true when AutoRecord runs for a paused recording.
                ElledexRecorder.RecorderFormIsClosing = true;
                if (ElledexRecorder.CurrentRecState == ElledexRecorder.RecState.Pause)
                    ElledexRecorder.AutoRecord();
            }
            catch (Exception ex)
            {
                Common.ShowError(ex, true, "");
            }
        }

        /// <summary>
        /// Key presses on the ribbon return focus to the media player control.
        /// </summary>
        private void RibbonControl_PreviewKeyDown(object sender, PreviewKeyDownEventArgs e)
        {
            AxWindowsMediaPlayer1.Focus();
        }

    }
}
