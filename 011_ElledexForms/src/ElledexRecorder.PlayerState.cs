/*
 * Ties a Windows Media Player control to the recorder. Setting WmpInstanz moves four event
 * subscriptions from the old player to the new one, and each play-state change runs CheckState
 * before raising NewStateEvent with a state name. CheckState stops RecTimer and then, by state,
 * keeps the rounded position in PauseTime, restarts the timer and stopwatch while playing, or
 * clears PauseTime on stop. Merging writes two WAV files into a fresh temp file.
 */
using System;
using PostSharp.Patterns.Diagnostics;
using AxWMPLib;
using System.Reactive;
using System.Timers;

namespace Elledex.Forms
{
    public partial class ElledexRecorder
    {

        /// <summary>
        /// Opens the file as a MediaDevice only to read its Length; the using block disposes it as
        /// the value returns.
        /// </summary>
        private static TimeSpan GetRecordFileLength(string filepath)
        {


            using (var t = new MediaDevice(filepath))
            {
                return t.Length;
            }

        }



        private void CheckState()
        {

            try
            {

                // Stopping first means the timer runs afterwards only in the playing branch; every
                // other state leaves it stopped.
                RecTimer.Stop();

                if (WmpInstanz.playState == WMPLib.WMPPlayState.wmppsPaused)
                {
                    // currentPosition is in seconds and is rounded to whole seconds, so 12.6
                    // becomes 13 s; checked makes an out-of-range value throw OverflowException
                    // instead of wrapping.
                    PauseTime = new TimeSpan(0, 0, checked((int)System.Math.Round(WmpInstanz.Ctlcontrols.currentPosition)));
                    return;
                }
                else if (WmpInstanz.playState == WMPLib.WMPPlayState.wmppsPlaying)
                {

                    // Zero ticks means the length is not known yet, so it is read once while
                    // playing rather than on every state change.
                    if (RecLength.Ticks == 0)
                    {
                        RecLength = GetMediaLength(CurrentRecFile);
                    }

                    RecTimer.Start();
                    // Restart zeroes the elapsed time, so the stopwatch counts from this resume.
                    recStopWatch.Restart();

                    PauseTime = new TimeSpan(0, 0, checked((int)System.Math.Round(WmpInstanz.Ctlcontrols.currentPosition)));
                    return;
                }
                else if (WmpInstanz.playState == WMPLib.WMPPlayState.wmppsStopped)
                {
                    RecTimer.Stop();
                    PauseTime = new TimeSpan(0);
                    return;
                }

            }
            catch (Exception)
            {
                throw;
            }
        }






        //Merge

        public string MergeTwoWavFiles(string filepathOne, string filepathTwo, int cutPosition = 0, bool deleteAfterMerge = true)
        {

            WaveProcessor wp = new WaveProcessor();
            string result = GetNewTempFileName();

            // A failed merge yields null instead of the temp path.
            if (!wp.Merge(filepathOne, filepathTwo, result))
            {
                return null;
            }

            return result;
        }



        private AxWindowsMediaPlayer _wmpInstanz;

        /// <summary>The form's player; its state, position and key events reach this recorder.</summary>
        public AxWindowsMediaPlayer WmpInstanz
        {
            get => _wmpInstanz;
            set
            {
                // Detaching from the old player first stops a replaced control from still calling
                // these handlers; assigning null only detaches.
                if (_wmpInstanz != null)
                {
                    _wmpInstanz.PlayStateChange -= _wmpInstanz_PlayStateChange;
                    _wmpInstanz.PositionChange -= AxWindowsMediaPlayer1_PositionChange;
                    _wmpInstanz.StatusChange -= AxWindowsMediaPlayer1_StatusChange;
                    _wmpInstanz.KeyDownEvent -= _wmpInstanz_KeyDownEvent;
                }
                _wmpInstanz = value;
                if (_wmpInstanz != null)
                {
                    _wmpInstanz.PlayStateChange += _wmpInstanz_PlayStateChange;
                    _wmpInstanz.PositionChange += AxWindowsMediaPlayer1_PositionChange;
                    _wmpInstanz.StatusChange += AxWindowsMediaPlayer1_StatusChange;
                    _wmpInstanz.KeyDownEvent += _wmpInstanz_KeyDownEvent;
                }
            }
        }

        private void _wmpInstanz_PlayStateChange(object sender, _WMPOCXEvents_PlayStateChangeEvent e)
        {
            try
            {
                CheckState();



                // Copying the delegate to a local keeps the null check and the call on the same
                // instance.
                var h = NewStateEvent;
                if (h != null)
                {
                    h(GetPlayStateStringFromID(e.newState));
                }

            }
            catch (Exception)
            {
                throw;
            }
        }

    }
}
