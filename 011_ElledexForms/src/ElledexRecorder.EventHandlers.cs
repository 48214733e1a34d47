/*
 * Routes media player position and status changes to CheckState, stores the recorder's mode and
 * button state as they arrive, and forwards device hotkey presses to RunTaskFromHotkey; a mode
 * change may also set RecLength.
 */
using AxWMPLib;
using DevExpress.Data.Filtering;
using DevExpress.Utils;
using Elledex.Enums;
using PostSharp.Patterns.Diagnostics;
using System;
using System.Reactive;
using System.Reactive.Linq;
using System.Reactive.Subjects;
namespace Elledex.Forms
{
    public partial class ElledexRecorder
    {
        private void AxWindowsMediaPlayer1_PositionChange(
          object sender,
          _WMPOCXEvents_PositionChangeEvent e)
        {
            CheckState();
        }

        private void AxWindowsMediaPlayer1_StatusChange(
          object sender,
          EventArgs e)
        {
            CheckState();
        }

        private void ElledexRecorder_NewRecMode(RecMode mode)
        {
            CurrentRecMode = mode;

            if (mode == RecMode.Abspielen && WmpInstanz != null && WmpInstanz.currentMedia != null)
            {
                // Rounds the duration to whole seconds, so 12.6 gives 13 seconds; checked throws
                // OverflowException beyond int range.
                RecLength = new TimeSpan(0, 0, checked((int)Math.Round(WmpInstanz.currentMedia.duration)));
            }
            else if (mode == RecMode.Überschreiben)
            {
                // Other modes, or play mode without loaded media, leave RecLength unchanged.
                RecLength = PauseTime;
            }
        }

        private void ElledexRecorder_NewRecButtonState(RecState state)
          => CurrentRecState = state;

        private void CurrentDevices_DeviceButtonPressed(ElledexRecorder.Devices.HotkeyButton button)
        => RunTaskFromHotkey(button);
    }
}
