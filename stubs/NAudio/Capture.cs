// Stand-in for NAudio's Windows capture classes: WasapiLoopbackCapture (WASAPI loopback of an output)
// and WaveIn (WinMM microphone input). Both record a stand-in device, which plays a WAV file.
// Stopping delivers the last samples and raises RecordingStopped before StopRecording returns.
using System;
using NAudio.CoreAudioApi;

namespace NAudio.Wave
{
    public class WasapiLoopbackCapture : IWaveIn
    {
        private readonly StandInDevice device;
        private StandInRecording recording;
        public event EventHandler<WaveInEventArgs> DataAvailable;
        public event EventHandler<StoppedEventArgs> RecordingStopped;

        public WasapiLoopbackCapture() : this(new MMDeviceEnumerator().GetDefaultAudioEndpoint(DataFlow.Render, Role.Multimedia)) { }

        public WasapiLoopbackCapture(MMDevice captureDevice)
        {
            device = captureDevice.Device;
            // The device's mix format is the format of its file.
            using (var reader = new WaveFileReader(device.WavFile))
                WaveFormat = reader.WaveFormat;
        }

        public WaveFormat WaveFormat { get; set; }

        /// <summary>
        /// A second call while recording isn't refused here: the earlier recording is replaced and
        /// never stopped, where NAudio's capture throws InvalidOperationException.
        /// </summary>
        public void StartRecording()
        {
            recording = new StandInRecording(device, WaveFormat, (buffer, count) => DataAvailable?.Invoke(this, new WaveInEventArgs(buffer, count)));
            recording.Start();
        }

        public void StopRecording()
        {
            if (recording == null)
                return;
            recording.Stop();
            recording = null;
            RecordingStopped?.Invoke(this, new StoppedEventArgs(null));
        }

        public void Dispose()
        {
            StopRecording();
        }
    }

    public class WaveIn : IWaveIn
    {
        private StandInRecording recording;
        public event EventHandler<WaveInEventArgs> DataAvailable;
        public event EventHandler<StoppedEventArgs> RecordingStopped;

        public WaveIn()
        {
            WaveFormat = new WaveFormat(8000, 16, 1);
        }

        /// <summary>Index into the capture devices; -1 is the default device.</summary>
        public int DeviceNumber { get; set; }
        public WaveFormat WaveFormat { get; set; }

        public static int DeviceCount { get { return StandInDevice.List(DataFlow.Capture).Count; } }

        public static WaveInCapabilities GetCapabilities(int devNumber)
        {
            return new WaveInCapabilities(Device(devNumber).Name);
        }

        private static StandInDevice Device(int devNumber)
        {
            var devices = StandInDevice.List(DataFlow.Capture);
            if (devNumber == -1)
                devNumber = devices.FindIndex(d => d.IsDefault);
            if (devNumber < 0 || devNumber >= devices.Count)
                throw new MmException(MmResult.BadDeviceId, "waveInOpen");
            return devices[devNumber];
        }

        /// <summary>
        /// As with the loopback capture, a recording already running isn't checked for, which
        /// NAudio refuses with InvalidOperationException.
        /// </summary>
        public void StartRecording()
        {
            recording = new StandInRecording(Device(DeviceNumber), WaveFormat, (buffer, count) => DataAvailable?.Invoke(this, new WaveInEventArgs(buffer, count)));
            recording.Start();
        }

        public void StopRecording()
        {
            if (recording == null)
                return;
            recording.Stop();
            recording = null;
            RecordingStopped?.Invoke(this, new StoppedEventArgs(null));
        }

        public void Dispose()
        {
            StopRecording();
        }
    }

    public struct WaveInCapabilities
    {
        public WaveInCapabilities(string productName)
        {
            ProductName = productName;
        }

        public string ProductName { get; private set; }
    }
}
