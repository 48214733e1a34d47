/*
 * Records from and checks the levels of NAudio devices that two environment variables set up, each
 * a ";"-separated list of name=WAV pairs in which a leading * marks the default. Tone writes a
 * two-second 440 Hz sine at a given rate, channel count and gain. Each test sets the variables,
 * calls Recorder's static methods and waits on its static events, with the handlers removed
 * afterwards.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Threading;
using NAudio.Wave;
using NAudio.Wave.SampleProviders;
using Xunit;
using Recorder = PrinoNia.PrinoNia;

namespace Elledex.Tests
{
    /// <summary>
    /// 001 PrinoNia against the stand-in devices of stubs/NAudio, which play WAV files named by the
    /// settings NAUDIO_CAPTURE_DEVICES and NAUDIO_RENDER_DEVICES. The library's state is static, so
    /// these tests stay in one class and run one after another; they run alone, since the library
    /// makes its temp folder on a pool thread and gives it one second.
    /// </summary>
    [Collection("PrinoNia")]
    public class PrinoNiaTests
    {
        /// <summary>
        /// One folder for all tests; files of the same name are overwritten.
        /// </summary>
        private readonly string dir = Path.Combine(Path.GetTempPath(), "PrinoNiaTests");

        private string Tone(string name, int sampleRate, int channels, double gain)
        {
            Directory.CreateDirectory(dir);
            string file = Path.Combine(dir, name + ".wav");
            var tone = new SignalGenerator(sampleRate, channels) { Frequency = 440, Gain = gain };
            // 16-bit PCM; at 44100 Hz mono that is 88200 samples.
            WaveFileWriter.CreateWaveFile16(file, tone.Take(TimeSpan.FromSeconds(2)));
            return file;
        }

        [Fact]
        public void DevicesListTheDefaultFirstAsStandard()
        {
            string wav = Tone("tone", 44100, 1, 0.5);
            // The * marks USB Mikrofon as default, and the list puts it first with " (Standard)"
            // appended.
            Environment.SetEnvironmentVariable("NAUDIO_CAPTURE_DEVICES", "Headset=" + wav + ";*USB Mikrofon=" + wav + ";Line In=" + wav);
            Environment.SetEnvironmentVariable("NAUDIO_RENDER_DEVICES", "Lautsprecher=" + wav + ";Kopfhörer=" + wav);

            Assert.Equal(new[] { "USB Mikrofon (Standard)", "Headset", "Line In" }, Recorder.GetInputDevices());
            Assert.Equal(new[] { "Lautsprecher (Standard)", "Kopfhörer" }, Recorder.GetOutputDevices());
        }

        [Fact]
        public void RecordAndStopWritesMixedMp3OfTheRecordedLength()
        {
            Environment.SetEnvironmentVariable("NAUDIO_CAPTURE_DEVICES", "Mikrofon=" + Tone("mic", 44100, 1, 0.5));
            // The loopback of an output delivers its mix format, 32-bit float.
            string speaker = Path.Combine(dir, "speaker.wav");
            // Written from a float provider, the file keeps 32-bit float samples at 48000 Hz
            // stereo.
            WaveFileWriter.CreateWaveFile(speaker, new SignalGenerator(48000, 2) { Frequency = 440, Gain = 0.1 }.Take(TimeSpan.FromSeconds(2)).ToWaveProvider());
            Environment.SetEnvironmentVariable("NAUDIO_RENDER_DEVICES", "Lautsprecher=" + speaker);
            string mp3 = Path.Combine(dir, "out", "record.mp3");
            // Removed first so that a file left by an earlier run cannot pass.
            File.Delete(mp3);
            var ready = new ManualResetEventSlim();
            Exception error = null;
            EventHandler<bool> onReady = (s, ok) => ready.Set();
            // An error also releases the wait, so the test does not sit out the full 30 seconds.
            EventHandler<Exception> onError = (s, ex) => { error = ex; ready.Set(); };
            float outputLevel = 0;
            // Keeps the highest output level reported during the recording.
            EventHandler<PrinoNia.CurrOutputLevelEventArgs> onOutputLevel = (s, e) => outputLevel = Math.Max(outputLevel, e.CurrentOutput);
            Recorder.EventRecordReady += onReady;
            Recorder.EventMaximumCalculatedOutAR += onOutputLevel;
            Recorder.EventError += onError;
            try
            {
                Recorder.StartRecordMustRunOnUIThreadErrorEvent("Mikrofon (Standard)", "Lautsprecher (Standard)", mp3, 64);
                Thread.Sleep(2000);
                Recorder.StopRecordEventRecordReady();
                Assert.True(ready.Wait(30000), "EventRecordReady not raised");
            }
            finally
            {
                // The events are static, so handlers left attached would fire into later tests.
                Recorder.EventRecordReady -= onReady;
                Recorder.EventError -= onError;
                Recorder.EventMaximumCalculatedOutAR -= onOutputLevel;
            }
            Assert.Null(error);
            // The tone's peak, 0.1, in percent.
            Assert.InRange(outputLevel, 8, 12);

            // Resampled to 16 kHz mono; the MP3's frames hold about the two seconds recorded.
            double seconds = 0;
            using (var stream = File.OpenRead(mp3))
            {
                Mp3Frame frame;
                while ((frame = Mp3Frame.LoadFromStream(stream)) != null)
                {
                    Assert.Equal(16000, frame.SampleRate);
                    Assert.Equal(ChannelMode.Mono, frame.ChannelMode);
                    // Each frame adds its samples over 16000; at 576 samples per frame, two
                    // seconds are about 56 frames.
                    seconds += frame.SampleCount / 16000.0;
                }
            }
            // The range allows for the encoder's extra frames and for the timing of the two-second
            // sleep.
            Assert.InRange(seconds, 1.9, 2.5);
        }

        [Fact]
        public void CheckPegelTellsLoudFromSilentInput()
        {
            // Gain 0 writes silence of the same length and format.
            Environment.SetEnvironmentVariable("NAUDIO_CAPTURE_DEVICES", "Laut=" + Tone("loud", 44100, 1, 0.5) + ";Leise=" + Tone("silent", 44100, 1, 0));
            Environment.SetEnvironmentVariable("NAUDIO_RENDER_DEVICES", "Lautsprecher=" + Tone("quiet", 48000, 2, 0));

            Assert.True(CheckPegel("Laut (Standard)"));
            Assert.False(CheckPegel("Leise"));
        }

        private static bool CheckPegel(string devIn)
        {
            var results = new List<bool>();
            var done = new ManualResetEventSlim();
            EventHandler<bool> onComplete = (s, ok) => { results.Add(ok); done.Set(); };
            Recorder.EventCheckComplete += onComplete;
            try
            {
                // The output device is named without " (Standard)".
                Recorder.CheckPegel(devIn, "Lautsprecher", 2, 10);
                Assert.True(done.Wait(10000), "EventCheckComplete not raised");
            }
            finally
            {
                Recorder.EventCheckComplete -= onComplete;
            }
            // Only the first completion counts.
            return results[0];
        }
    }

    /// <summary>
    /// Disabling parallelization keeps these tests from running alongside other collections.
    /// </summary>
    [CollectionDefinition("PrinoNia", DisableParallelization = true)]
    public class PrinoNiaCollection { }
}
