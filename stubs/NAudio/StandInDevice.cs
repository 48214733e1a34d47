// Stand-in for the sound devices that NAudio reaches through Windows (Core Audio, WinMM): each device
// plays a WAV file. The devices are named by two settings, the environment variables
// NAUDIO_CAPTURE_DEVICES (microphones) and NAUDIO_RENDER_DEVICES (outputs), each a list
// "Name=/path/file.wav;*Other name=/path/other.wav" in device order, '*' marking the default device
// (else the first is the default).
using System;
using System.Collections.Generic;
using System.Diagnostics;
using NAudio.CoreAudioApi;
using NAudio.Wave;

namespace NAudio
{
    internal class StandInDevice
    {
        public string Name;
        public string WavFile;
        public bool IsDefault;

        // Every device plays its file over and over from the moment the process first looks at one.
        private static readonly Stopwatch clock = Stopwatch.StartNew();

        public static List<StandInDevice> List(DataFlow dataFlow)
        {
            var devices = new List<StandInDevice>();
            if (dataFlow != DataFlow.Render)
                devices.AddRange(Read("NAUDIO_CAPTURE_DEVICES"));
            if (dataFlow != DataFlow.Capture)
                devices.AddRange(Read("NAUDIO_RENDER_DEVICES"));
            return devices;
        }

        private static List<StandInDevice> Read(string setting)
        {
            var devices = new List<StandInDevice>();
            foreach (string entry in (Environment.GetEnvironmentVariable(setting) ?? "").Split(';'))
            {
                int eq = entry.IndexOf('=');
                if (eq < 1)
                    continue;
                string name = entry.Substring(0, eq).Trim();
                devices.Add(new StandInDevice { Name = name.TrimStart('*').Trim(), WavFile = entry.Substring(eq + 1).Trim(), IsDefault = name.StartsWith("*") });
            }
            if (devices.Count > 0 && !devices.Exists(d => d.IsDefault))
                devices[0].IsDefault = true;
            return devices;
        }

        /// <summary>Peak (0..1) of the last tenth of a second the device played.</summary>
        public float PeakNow()
        {
            using (var reader = new WaveFileReader(WavFile))
            {
                int rate = reader.WaveFormat.SampleRate;
                long frames = reader.Length / reader.BlockAlign;
                long now = (long)(clock.Elapsed.TotalSeconds * rate) % frames;
                reader.Position = Math.Max(0, now - rate / 10) * reader.BlockAlign;
                float[] buffer = new float[rate / 10 * reader.WaveFormat.Channels];
                int read = reader.ToSampleProvider().Read(buffer, 0, buffer.Length);
                float peak = 0;
                for (int i = 0; i < read; i++)
                    peak = Math.Max(peak, Math.Abs(buffer[i]));
                return peak;
            }
        }

        /// <summary>Converts a PCM or float source to the format asked for, with NAudio.Core's managed resampler.</summary>
        public static IWaveProvider Convert(IWaveProvider source, WaveFormat format)
        {
            if (format.Encoding != WaveFormatEncoding.IeeeFloat && format.BitsPerSample != 16)
                throw new NotSupportedException("Stand-in converts to 16-bit PCM or float only");
            ISampleProvider samples = source.ToSampleProvider();
            if (samples.WaveFormat.Channels == 2 && format.Channels == 1)
                samples = samples.ToMono();
            else if (samples.WaveFormat.Channels == 1 && format.Channels == 2)
                samples = samples.ToStereo();
            if (samples.WaveFormat.SampleRate != format.SampleRate)
                samples = new Wave.SampleProviders.WdlResamplingSampleProvider(samples, format.SampleRate);
            return format.Encoding == WaveFormatEncoding.IeeeFloat ? samples.ToWaveProvider() : samples.ToWaveProvider16();
        }
    }

    /// <summary>
    /// A recording from a stand-in device: every 100 ms it hands on the samples the device played
    /// since the start, in the format asked for, its file looped. Stop delivers the rest at once.
    /// </summary>
    internal class StandInRecording
    {
        private readonly StandInDevice device;
        private readonly WaveFormat format;
        private readonly Action<byte[], int> deliver;
        private readonly Stopwatch elapsed = new Stopwatch();
        private System.Threading.Thread thread;
        private volatile bool stopping;
        private WaveFileReader reader;
        private IWaveProvider source;
        private long delivered;

        public StandInRecording(StandInDevice device, WaveFormat format, Action<byte[], int> deliver)
        {
            this.device = device;
            this.format = format;
            this.deliver = deliver;
        }

        public void Start()
        {
            Open();
            elapsed.Start();
            thread = new System.Threading.Thread(() =>
            {
                while (!stopping)
                {
                    System.Threading.Thread.Sleep(100);
                    if (!stopping)
                        DeliverDue();
                }
            }) { IsBackground = true };
            thread.Start();
        }

        public void Stop()
        {
            stopping = true;
            thread.Join();
            DeliverDue();
            reader.Dispose();
        }

        private void Open()
        {
            if (reader != null)
                reader.Dispose();
            reader = new WaveFileReader(device.WavFile);
            source = reader.WaveFormat.Equals(format) ? (IWaveProvider)reader : StandInDevice.Convert(reader, format);
        }

        private void DeliverDue()
        {
            long due = (long)(elapsed.Elapsed.TotalSeconds * format.AverageBytesPerSecond);
            due -= due % format.BlockAlign;
            byte[] buffer = new byte[due - delivered];
            int filled = 0;
            while (filled < buffer.Length)
            {
                int read = source.Read(buffer, filled, buffer.Length - filled);
                if (read == 0)
                    Open();
                filled += read;
            }
            delivered = due;
            if (filled > 0)
                deliver(buffer, filled);
        }
    }
}
