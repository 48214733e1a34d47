using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Windows.Forms;
using Elledex.Core;
using NAudio.Wave;

namespace Elledex.Forms
{
    /// <summary>
    /// The recorder's state: the file recorded into (a copy of FileToEdit, or a new file in TmpDir),
    /// the mode and button state, the times the timer checks, and the MCI sound input.
    /// </summary>
    public partial class ElledexRecorder
    {
        private NewRecButtonStateEventHandler NewRecButtonStateEvent;
        private NewRecModeEventHandler NewRecModeEvent;
        private NewStateEventHandler NewStateEvent;
        private PlayModusStateChangedEventHandler PlayModusStateChangedEvent;
        private FileReadyEventHandler FileReadyEvent;
        private CloseFormEventHandler CloseFormEvent;

        public delegate void NewLengthEventHandler(string lengthString);
        /// <summary>The length recorded (while recording) or the position played, as text.</summary>
        public event NewLengthEventHandler NewLength;

        private readonly System.Timers.Timer RecTimer = new System.Timers.Timer(100);
        private readonly Stopwatch recStopWatch = new Stopwatch();
        private readonly Devices CurrentDevices = new Devices();
        private string mciRecSoundFilePath;
        private bool playmodus;

        public ElledexRecorder()
        {
            TmpDir = Path.Combine(Path.GetTempPath(), "ElledexRecorder");
            Directory.CreateDirectory(TmpDir);
            NewRecMode += ElledexRecorder_NewRecMode;
            NewRecButtonState += ElledexRecorder_NewRecButtonState;
            CurrentDevices.DeviceButtonPressed += CurrentDevices_DeviceButtonPressed;
            RecTimer.Elapsed += RecTimer_Elapsed;
            CurrentRecFile = GetNewTempFileName();
        }

        /// <summary>The recording the player shows and new takes are merged into.</summary>
        public string CurrentRecFile { get; private set; }
        /// <summary>The file the user opened; saving copies the recording over it.</summary>
        public string FileToEdit { get; set; }
        public string TmpDir { get; }
        public RecMode CurrentRecMode { get; private set; } = RecMode.Anhängen;
        public RecState CurrentRecState { get; private set; } = RecState.Fortsetzen;
        public bool RecFileReady { get; private set; }
        public bool ChangesMade { get; private set; }
        public bool JumpToStartAfterRecord { get; set; }
        public bool JumpToEnd { get; set; }
        public bool RecorderFormIsClosing { get; set; }
        /// <summary>Seconds a skip forward or back moves.</summary>
        public double SkipLength { get; set; } = 5d;
        public int CurrentVolume { get; set; }
        public TimeSpan PauseTime { get; private set; }
        public TimeSpan RecLength { get; private set; }

        /// <summary>Play mode (the player keys act on the recording) or record mode.</summary>
        public bool Playmodus
        {
            get => playmodus;
            set
            {
                playmodus = value;
                PlayModusStateChangedEvent?.Invoke(value);
            }
        }

        /// <summary>The record button: starts a take, or stops it and merges it into the recording.</summary>
        public void AutoRecord()
        {
            if (CurrentRecState == RecState.Pause)
            {
                PauseRec();
                if (RecorderFormIsClosing)
                    StopRec();
            }
            else
            {
                WmpInstanz?.Ctlcontrols.pause();
                StartRecMCI();
                recStopWatch.Restart();
                RecTimer.Start();
                NewRecButtonStateEvent?.Invoke(RecState.Pause);
            }
        }

        /// <summary>Sets the mode of the next take, or without one goes on to the next mode.</summary>
        public void ChangeRecMode(RecMode? mode = null)
        {
            var next = mode ?? (CurrentRecMode == RecMode.Überschreiben ? RecMode.Anfügen : CurrentRecMode + 1);
            NewRecModeEvent?.Invoke(next);
        }

        /// <summary>Asks whether a changed recording is saved; true when the user cancels the close.</summary>
        public bool SaveFile()
        {
            if (!ChangesMade)
                return false;
            switch (ControlExtension.ShowMsgBox("Soll die Aufnahme gespeichert werden?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question))
            {
                case DialogResult.Yes:
                    RecFileReady = true;
                    StopRec();
                    return false;
                case DialogResult.No:
                    return false;
                default:
                    return true;
            }
        }

        /// <summary>Drops the recording: a new empty file, the first mode, the button ready.</summary>
        private void Reset()
        {
            RecTimer.Stop();
            recStopWatch.Reset();
            if (WmpInstanz != null)
                WmpInstanz.URL = "";
            CurrentRecFile = GetNewTempFileName();
            PauseTime = TimeSpan.Zero;
            RecLength = TimeSpan.Zero;
            RecFileReady = false;
            ChangesMade = false;
            NewRecButtonStateEvent?.Invoke(RecState.Fortsetzen);
            NewRecModeEvent?.Invoke(RecMode.Anhängen);
        }

        /// <summary>While recording: the length so far; while playing: the end of the recording stops the player.</summary>
        private void CheckTimes()
        {
            if (CurrentRecState == RecState.Pause)
                NewLength?.Invoke(ElledexRecorderForm.GetLengthString(RecLength.TotalSeconds + recStopWatch.Elapsed.TotalSeconds));
            else if (WmpInstanz != null)
                NewLength?.Invoke(ElledexRecorderForm.GetLengthString(WmpInstanz.Ctlcontrols.currentPosition));
        }

        private TimeSpan GetMediaLength(string file) => File.Exists(file) ? GetRecordFileLength(file) : TimeSpan.Zero;

        private string GetNewTempFileName() => Path.Combine(TmpDir, Guid.NewGuid().ToString("N") + ".wav");

        private static int mciSendStringInt(string command, string returnString, int returnLength, int callback) =>
            WinMM.Mci.mciSendString(command, returnString, returnLength, callback);

        private static int mciSendString(string command, string returnString, int returnLength, int callback) =>
            WinMM.Mci.mciSendString(command, returnString, returnLength, callback);

        /// <summary>Called by the player's and the form's key events: a dictation device's key.</summary>
        public void CheckPressedKey(Keys key) => CurrentDevices.CheckPressedKey(key);

        internal partial class Devices
        {
            private DeviceButtonPressedEventHandler DeviceButtonPressedEvent;
            private readonly List<Keys> tmplist = new List<Keys>();
            private Keys lastKey;
            private HotkeyButton lastevent;

            /// <summary>Keyboards' media keys, for devices other than the foot pedal.</summary>
            private static HotkeyButton CheckOther(ref Keys currentkey, ref Keys lastkey)
            {
                switch (currentkey)
                {
                    case Keys.MediaPlayPause: return HotkeyButton.Play_Pause;
                    case Keys.MediaStop: return HotkeyButton.Stop;
                    case Keys.MediaNextTrack: return HotkeyButton.Vor;
                    case Keys.MediaPreviousTrack: return HotkeyButton.Zurück;
                    default: return HotkeyButton.None;
                }
            }
        }
    }

    /// <summary>Cuts and joins WAV files of one format.</summary>
    public class WaveProcessor
    {
        /// <summary>
        /// Writes the file without the part from start to end (in seconds, counted from the end with
        /// fromEnd); false where the file can't be read.
        /// </summary>
        public bool cut(string source, double start, double end, string destination, bool fromEnd = false)
        {
            try
            {
                using (var reader = new WaveFileReader(source))
                using (var writer = new WaveFileWriter(destination, reader.WaveFormat))
                {
                    var duration = reader.TotalTime.TotalSeconds;
                    if (fromEnd) { var s = duration - end; end = duration - start; start = s; }
                    long from = Bytes(reader.WaveFormat, start), to = Bytes(reader.WaveFormat, end);
                    var data = new byte[reader.Length];
                    var read = reader.Read(data, 0, data.Length);
                    from = Math.Max(0, Math.Min(from, read));
                    to = Math.Max(from, Math.Min(to, read));
                    writer.Write(data, 0, (int)from);
                    writer.Write(data, (int)to, (int)(read - to));
                }
                return true;
            }
            catch (Exception)
            {
                return false;
            }
        }

        /// <summary>Writes the second file after the first; false where they can't be read or differ in format.</summary>
        public bool Merge(string first, string second, string destination)
        {
            try
            {
                using (var one = new WaveFileReader(first))
                using (var two = new WaveFileReader(second))
                {
                    if (!one.WaveFormat.Equals(two.WaveFormat))
                        return false;
                    using (var writer = new WaveFileWriter(destination, one.WaveFormat))
                    {
                        one.CopyTo(writer);
                        two.CopyTo(writer);
                    }
                }
                return true;
            }
            catch (Exception)
            {
                return false;
            }
        }

        static long Bytes(WaveFormat format, double seconds) => (long)(seconds * format.AverageBytesPerSecond) / format.BlockAlign * format.BlockAlign;
    }
}
