/*
 * Turns hotkey buttons and keyboard keys into actions on the embedded Windows Media Player control
 * (WmpInstanz) and the recorder's recording state. It also turns player state codes into German
 * display text and passes each recording-timer tick on to CheckTimes. RunTaskFromHotkey is the
 * central dispatcher, and the keyboard handler passes its key codes to CheckPressedKey. The
 * actions share the fields JumpToEnd, CurrentRecState, SkipLength, RecLength, CurrentVolume and
 * Playmodus; JumpToEnd is set by the Toend button and read by the Pause and Zurück buttons. Each
 * method's catch block only rethrows, so exceptions reach the caller unchanged.
 */
using System;
using System.Windows.Forms;
using AxWMPLib;
using WMPLib;
using System.Threading;
using Elledex.Core;
using System.Reactive.Subjects;
using System.Reactive.Linq;

namespace Elledex.Forms
{
    #region Deklarationen

    public partial class ElledexRecorder
    {
        #region Methoden

        /// <summary>
        /// Diese Methode checkt die im normalen Programm Ablauf befindlichen Taste (Nicht die Sondertasten wie F-10)
        /// </summary>
        /// <param name="hotButton"></param>
        private void RunTaskFromHotkey(Devices.HotkeyButton hotButton)
        {
            // The catch block does nothing but rethrow, so errors from the player control or from
            // called methods reach whoever raised the hotkey.
            try
            {
                switch (hotButton)
                {
                    // Toggle: the player is paused only when its state is exactly Playing. Any
                    // other state, such as paused, stopped or scanning, starts playback.
                    case Devices.HotkeyButton.Play_Pause:

                        if (WmpInstanz.playState == WMPPlayState.wmppsPlaying)
                        {
                            WmpInstanz.Ctlcontrols.pause();
                        }
                        else
                        {
                            WmpInstanz.Ctlcontrols.play();

                        }


                        break;
                    case Devices.HotkeyButton.Play:
                        WmpInstanz.Ctlcontrols.play();
                        break;

                    case Devices.HotkeyButton.Pause:

                        // While JumpToEnd is set, the Pause button is ignored completely.
                        if (!JumpToEnd)
                        {
                            WmpInstanz.Ctlcontrols.pause();
                            // A recording whose state is Pause is stopped when playback is paused.
                            if (CurrentRecState == RecState.Pause) StopRec();
                        }


                        break;

                    case Devices.HotkeyButton.Stop:
                        // Nothing happens if no handler is subscribed to CloseFormEvent; the
                        // player itself is not stopped here.
                        CloseFormEvent?.Invoke();
                        break;
                    case Devices.HotkeyButton.Aufnahme:
                        // Recording is started first, and only then is a playing player paused.
                        AutoRecord();
                        if (WmpInstanz.playState == WMPPlayState.wmppsPlaying)
                        {
                            WmpInstanz.Ctlcontrols.pause();
                        }

                        break;
                    case Devices.HotkeyButton.Vor:
                        // Vor works in steps. While scanning forward, it returns to normal play.
                        // While playing, it starts fast forward. In any other state, it pauses and
                        // jumps ahead by SkipLength seconds.
                        if (WmpInstanz.playState == WMPPlayState.wmppsScanForward)
                        {
                            WmpInstanz.Ctlcontrols.play();
                        }
                        else if (WmpInstanz.playState == WMPPlayState.wmppsPlaying)
                        {
                            WmpInstanz.Ctlcontrols.fastForward();
                        }
                        else
                        {
                            WmpInstanz.Ctlcontrols.pause();


                            WmpInstanz.Ctlcontrols.currentPosition = SkipLength + WmpInstanz.Ctlcontrols.currentPosition;

                            // The limit is RecLength, not the media duration. Example: position
                            // 95, SkipLength 10, RecLength 100 s gives 105, which is set back to
                            // 100.
                            if (WmpInstanz.Ctlcontrols.currentPosition >
                                RecLength.TotalSeconds)
                            {
                                WmpInstanz.Ctlcontrols.currentPosition = RecLength.TotalSeconds;
                            }

                        }


                        break;

                    case Devices.HotkeyButton.Zurück:
                        // Zurück mirrors Vor. While scanning back, it resumes play. While playing,
                        // and only if JumpToEnd is not set, it steps back SkipLength seconds
                        // without pausing. Otherwise, it pauses and steps back.
                        if (WmpInstanz.playState == WMPPlayState.wmppsScanReverse)
                        {
                            WmpInstanz.Ctlcontrols.play();
                        }
                        else if (WmpInstanz.playState == WMPPlayState.wmppsPlaying && !JumpToEnd)
                        {

                            WmpInstanz.Ctlcontrols.currentPosition -= SkipLength;

                        }
                        else
                        {

                            WmpInstanz.Ctlcontrols.pause();

                            WmpInstanz.Ctlcontrols.currentPosition -= SkipLength;

                            // Only this branch clamps at zero. Example: position 4 with SkipLength
                            // 10 gives -6, which is set to 0.
                            if (WmpInstanz.Ctlcontrols.currentPosition < 0)
                            {


                                WmpInstanz.Ctlcontrols.currentPosition = 0;
                            }

                        }
                        break;

                    case Devices.HotkeyButton.Rec_Modus:
                        // Switching the recording mode is handled entirely by ChangeRecMode.
                        ChangeRecMode();
                        break;

                    case Devices.HotkeyButton.Reset:
                        // The recording is discarded only when the user answers Yes; No leaves
                        // everything as it is.
                        if (ControlExtension.ShowMsgBox("Soll die vorhandene Aufnahme wirklichverworfen werden?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
                        {
                            Reset();
                    }
                        break;
                    case Devices.HotkeyButton.Toend:
                        // Without a current item the button does nothing.
                        if (WmpInstanz.Ctlcontrols.currentItem != null)
                        {
                            // When the item reports a duration of 0, no position can be set.
                            // Instead the current volume is saved in CurrentVolume, the player is
                            // muted, JumpToEnd is set and playback starts. The jump itself is not
                            // done in this method.
                            if (WmpInstanz.Ctlcontrols.currentItem.duration == 0)
                            {
                                CurrentVolume = WmpInstanz.settings.volume;
                                WmpInstanz.settings.volume = 0;
                                JumpToEnd = true;
                                WmpInstanz.Ctlcontrols.play();
                            }
                            else
                            {
                                // With a known duration the flag is cleared and the position is
                                // set straight to the end.
                                JumpToEnd = false;
                                WmpInstanz.Ctlcontrols.currentPosition = WmpInstanz.Ctlcontrols.currentItem.duration;
                            }
                        }

                        break;

                    case Devices.HotkeyButton.Songstopp:
                        // Pausing always happens; rewinding to 0 happens only when an item is
                        // loaded.
                        WmpInstanz.Ctlcontrols.pause();
                        if (WmpInstanz.Ctlcontrols.currentItem != null)
                        {
                            WmpInstanz.Ctlcontrols.currentPosition = 0;
                        }



                        break;

                    case Devices.HotkeyButton.PlayMode:

                        // Comparing with false negates the flag, so each press toggles Playmodus.
                        Playmodus = Playmodus == false;

                        break;



                }
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Hotkey auf Tastatur
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void _wmpInstanz_KeyDownEvent(object sender, AxWMPLib._WMPOCXEvents_KeyDownEvent e)
        {
            try
            {
                // The control delivers the key as an int, and the cast to Keys lets
                // CheckPressedKey compare it with the Windows Forms key values.
                CheckPressedKey((Keys)e.nKeyCode);

            }
            catch (Exception)
            {
                throw;
            }

        }

        /// <summary>
        /// Gibt den playState als String aus
        /// </summary>
        /// <param name="playStateID"></param>
        /// <returns></returns>
        public static string GetPlayStateStringFromID(int playStateID)
        {
            try
            {
                string playStateString;
                // Each WMPPlayState value is compared as an int. Example:
                // (int)WMPPlayState.wmppsPaused returns "Pausiert". Undefined and any value not
                // listed both give "???".
                switch (playStateID)
                {
                    case (int)WMPPlayState.wmppsUndefined:
                        playStateString = "???";
                        break;
                    case (int)WMPPlayState.wmppsStopped:
                        playStateString = "Gestoppt";
                        break;
                    case (int)WMPPlayState.wmppsPaused:
                        playStateString = "Pausiert";
                        break;
                    case (int)WMPPlayState.wmppsPlaying:
                        playStateString = "Abspielen";
                        break;
                    case (int)WMPPlayState.wmppsScanForward:
                        playStateString = "Scan Vorwärts";
                        break;
                    case (int)WMPPlayState.wmppsScanReverse:
                        playStateString = "Scan Rückwärts";
                        break;
                    case (int)WMPPlayState.wmppsBuffering:
                        playStateString = "Buffere ...";
                        break;
                    case (int)WMPPlayState.wmppsWaiting:
                        playStateString = "Warte ...";
                        break;
                    case (int)WMPPlayState.wmppsMediaEnded:
                        playStateString = "Medium beendet";
                        break;
                    case (int)WMPPlayState.wmppsTransitioning:
                        playStateString = "Bitte warten ...";
                        break;
                    case (int)WMPPlayState.wmppsReady:
                        playStateString = "Bereit";
                        break;
                    case (int)WMPPlayState.wmppsReconnecting:
                        playStateString = "Verbinde erneut ..";
                        break;
                    case (int)WMPPlayState.wmppsLast:
                        playStateString = "Letzter";
                        break;
                    default:
                        playStateString = "???";
                        break;
                }

                // Every branch, including default, assigns playStateString, so the return always
                // has a value.
                return playStateString;
            }
            catch (Exception)
            {
                throw;
            }

        }
        #endregion


        #region Timer

        /// <summary>
        /// zeitgesteuerte Events 
        /// </summary>
        private void RecTimer_Elapsed(object sender, System.Timers.ElapsedEventArgs e)
        {
            try
            {
                // Each timer tick only calls CheckTimes; the time-based logic lives there.
                CheckTimes();
            }
            catch (Exception)
            {
                throw;
            }
        }
        #endregion
    }
    #endregion
}
