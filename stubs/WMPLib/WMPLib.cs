// Stand-in for the Windows Media Player type library (WMPLib): the player's states, its controls,
// settings and the loaded medium. There is no sound output here: "playing" moves the position on with
// the clock, and a medium's length is read from its WAV header.
using System;
using System.IO;

namespace WMPLib
{
    public enum WMPPlayState
    {
        wmppsUndefined = 0, wmppsStopped = 1, wmppsPaused = 2, wmppsPlaying = 3, wmppsScanForward = 4, wmppsScanReverse = 5,
        wmppsBuffering = 6, wmppsWaiting = 7, wmppsMediaEnded = 8, wmppsTransitioning = 9, wmppsReady = 10, wmppsReconnecting = 11, wmppsLast = 12
    }

    /// <summary>A loaded medium; duration in seconds, 0 where it can't be read.</summary>
    public class IWMPMedia
    {
        public IWMPMedia(string url)
        {
            sourceURL = url;
            duration = WavSeconds(url);
        }
        public string sourceURL { get; }
        public double duration { get; }

        /// <summary>The length of a RIFF/WAVE file: its data chunk's size over the format's bytes per second.</summary>
        public static double WavSeconds(string path)
        {
            try
            {
                using (var r = new BinaryReader(File.OpenRead(path)))
                {
                    r.ReadBytes(12);
                    int byteRate = 0;
                    while (r.BaseStream.Position + 8 <= r.BaseStream.Length)
                    {
                        var id = new string(r.ReadChars(4));
                        var size = r.ReadInt32();
                        if (id == "fmt ") { r.ReadBytes(8); byteRate = r.ReadInt32(); r.ReadBytes(size - 12); }
                        else if (id == "data") return byteRate > 0 ? (double)size / byteRate : 0d;
                        else r.ReadBytes(size);
                    }
                }
            }
            catch (Exception) { }
            return 0d;
        }
    }

    public class IWMPSettings
    {
        public bool autoStart { get; set; } = true;
        public int volume { get; set; } = 50;
    }

    /// <summary>Play, pause and seek for a player: the position runs on from the time of the last play.</summary>
    public class IWMPControls
    {
        readonly Action<WMPPlayState> setState;
        readonly Func<WMPPlayState> getState;
        double position;
        DateTime playedSince;

        public IWMPControls(Func<WMPPlayState> getState, Action<WMPPlayState> setState)
        {
            this.getState = getState;
            this.setState = setState;
        }

        public IWMPMedia currentItem { get; set; }

        public double currentPosition
        {
            get
            {
                var p = position + (getState() == WMPPlayState.wmppsPlaying ? (DateTime.Now - playedSince).TotalSeconds : 0d);
                return currentItem == null ? 0d : Math.Min(p, currentItem.duration);
            }
            set
            {
                position = Math.Max(0d, value);
                playedSince = DateTime.Now;
                PositionChanged?.Invoke(position);
            }
        }

        public event Action<double> PositionChanged;

        public void play()
        {
            if (currentItem == null) return;
            if (currentPosition >= currentItem.duration) position = 0d;
            playedSince = DateTime.Now;
            setState(WMPPlayState.wmppsPlaying);
        }

        public void pause()
        {
            position = currentPosition;
            setState(WMPPlayState.wmppsPaused);
        }

        public void stop()
        {
            position = 0d;
            setState(WMPPlayState.wmppsStopped);
        }

        public void fastForward()
        {
            position = currentPosition;
            setState(WMPPlayState.wmppsScanForward);
        }

        public void fastReverse()
        {
            position = currentPosition;
            setState(WMPPlayState.wmppsScanReverse);
        }
    }
}
