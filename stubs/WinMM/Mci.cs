// Stand-in for winmm.dll's mciSendString (Windows' MCI command strings), for a "waveaudio" device only:
// "open new type waveaudio alias A", "record A", "save A <file>", "close A". Recording goes through
// NAudio's WaveIn (here the stand-in capture device of stubs/NAudio); "save" writes what was recorded
// as a WAV file. Returns 0 on success, an MCI error number (263, unknown device/alias) otherwise.
using System;
using System.Collections.Generic;
using System.IO;
using System.Text.RegularExpressions;
using NAudio.Wave;

namespace WinMM
{
    public static class Mci
    {
        class Device
        {
            public WaveIn Input;
            public MemoryStream Data = new MemoryStream();
            public WaveFormat Format;
        }

        static readonly Dictionary<string, Device> devices = new Dictionary<string, Device>(StringComparer.OrdinalIgnoreCase);

        public static int mciSendString(string command, string returnString, int returnLength, int callback)
        {
            var words = Regex.Split((command ?? "").Trim(), @"\s+");
            var verb = words[0].ToLowerInvariant();
            if (verb == "open")
            {
                var alias = Regex.Match(command, @"alias\s+(\S+)", RegexOptions.IgnoreCase);
                if (!alias.Success) return 263;
                devices[alias.Groups[1].Value] = new Device();
                return 0;
            }
            if (words.Length < 2 || !devices.TryGetValue(words[1], out var d)) return 263;
            switch (verb)
            {
                case "record":
                    d.Input = new WaveIn();
                    d.Format = d.Input.WaveFormat;
                    d.Input.DataAvailable += (s, e) => { lock (d.Data) d.Data.Write(e.Buffer, 0, e.BytesRecorded); };
                    d.Input.StartRecording();
                    return 0;
                case "stop":
                case "save":
                    d.Input?.StopRecording();
                    if (verb == "save")
                    {
                        var file = command.Trim().Substring(command.Trim().IndexOf(words[1], StringComparison.Ordinal) + words[1].Length).Trim().Trim('"');
                        using (var writer = new WaveFileWriter(file, d.Format ?? new WaveFormat(44100, 16, 1)))
                            lock (d.Data) writer.Write(d.Data.GetBuffer(), 0, (int)d.Data.Length);
                    }
                    return 0;
                case "close":
                    d.Input?.StopRecording();
                    d.Input?.Dispose();
                    devices.Remove(words[1]);
                    return 0;
                default:
                    return 0;
            }
        }
    }
}
