/*
 * Constructs the device number once and hooks the aggregator. BeginMonitoring then opens WaveIn
 * and the WAV writer in 44.1 kHz mono. Each incoming buffer is first written to the file, then
 * decoded into normalized samples for SampleAggregator, whose MaximumCalculated callback updates
 * lastPeak and raises EventMaximumCalculatedIn. Stop only requests the end; cleanup and error
 * reporting happen in OnRecordingStopped.
 */
using NAudio.Wave;
using System;

namespace PrinoNia
{
    /// <summary>
    /// Records a microphone through WaveIn to a WAV file and reports peak levels about ten times per
    /// second, as LoopbackRecorder does for the output.
    /// </summary>
    class MicRecorder
    {
        private WaveIn _waveIn;
        private WaveFileWriter _writer;
        private readonly int _deviceNumber;
        private readonly SampleAggregator sampleAggregatorMR;
        private float lastPeak;
        public event EventHandler<CurrInputLevelEventArgs> EventMaximumCalculatedIn;

        public MicRecorder(string deviceName)
        {
            _deviceNumber = GetDeviceNumber(deviceName);
            sampleAggregatorMR = new SampleAggregator();
            sampleAggregatorMR.MaximumCalculated += OnRecorderMaximumCalculated;
        }

        /// <summary>
        /// WaveIn number of the input device with this name (" (Standard)" stripped); -1, the default
        /// input, when none fits. WinMM cuts product names short, so the name may run longer.
        /// </summary>
        public static int GetDeviceNumber(string deviceName)
        {
            if (deviceName == null)
                return -1;
            // The suffix is cut and the rest trimmed so that StartsWith compares only the device
            // name itself.
            if (deviceName.EndsWith(PrinoNia.StandardDevicePrefix))
                deviceName = deviceName.Substring(0, deviceName.Length - PrinoNia.StandardDevicePrefix.Length).Trim();
            for (int n = 0; n < WaveIn.DeviceCount; n++)
            {
                string productName = WaveIn.GetCapabilities(n).ProductName;
                // Empty product names are skipped because every string starts with "". The first
                // matching device wins.
                if (productName.Length > 0 && deviceName.StartsWith(productName, StringComparison.OrdinalIgnoreCase))
                    return n;
            }
            return -1;
        }

        public void BeginMonitoring(string fileName)
        {
            _waveIn = new WaveIn();
            _waveIn.DeviceNumber = _deviceNumber;
            _waveIn.WaveFormat = new WaveFormat(44100, 1);
            _writer = new WaveFileWriter(fileName, _waveIn.WaveFormat);
            // 44100 / 10 = 4410 mono samples per notification, one each 0.1 s.
            sampleAggregatorMR.NotificationCount = _waveIn.WaveFormat.SampleRate / 10;
            _waveIn.DataAvailable += OnDataAvailable;
            _waveIn.RecordingStopped += OnRecordingStopped;
            _waveIn.StartRecording();
        }

        public void Stop()
        {
            if (_waveIn == null)
                return;
            _waveIn.StopRecording();
        }

        public float CurrentInputLevel
        {
            // Samples are scaled to about -1..1, so this gives roughly 0..100, e.g. a peak of 0.42
            // reads 42.
            get { return lastPeak * 100; }
        }

        private void OnRecorderMaximumCalculated(object sender, MaxSampleEventArgs e)
        {
            // The larger of the positive and negative swing is taken, e.g. max 0.3 and min -0.6
            // give 0.6.
            lastPeak = Math.Max(e.MaxSample, Math.Abs(e.MinSample));
            if (EventMaximumCalculatedIn != null)
                EventMaximumCalculatedIn(this, new CurrInputLevelEventArgs(CurrentInputLevel));
        }

        private void OnDataAvailable(object sender, WaveInEventArgs e)
        {
            try
            {
                _writer.Write(e.Buffer, 0, e.BytesRecorded);
                // 16-bit little-endian PCM, the format set in BeginMonitoring.
                for (int i = 0; i < e.BytesRecorded; i += 2)
                {
                    // The high byte comes second, e.g. bytes 0x00, 0x80 give -32768, which becomes
                    // -1.0.
                    short sample = (short)((e.Buffer[i + 1] << 8) | e.Buffer[i + 0]);
                    sampleAggregatorMR.Add(sample / 32768f);
                }
            }
            catch (Exception ex)
            {
                // This handler runs on the recording callback, so failures go to the error event
                // instead of propagating.
                PrinoNia.RaiseEventError(ex);
            }
        }

        /// <summary>Closing the writer finalizes the WAV header before the conversion reads it.</summary>
        private void OnRecordingStopped(object sender, StoppedEventArgs e)
        {
            try
            {
                if (_writer != null)
                {
                    _writer.Close();
                    _writer = null;
                }
                // Nulling _waveIn makes a later Stop return early instead of calling into a
                // disposed device.
                if (_waveIn != null)
                {
                    _waveIn.Dispose();
                    _waveIn = null;
                }
                // A device error is rethrown only after cleanup, so it reaches the same error
                // event as other failures.
                if (e.Exception != null)
                    throw e.Exception;
            }
            catch (Exception ex)
            {
                PrinoNia.RaiseEventError(ex);
            }
        }
    }

    public class CurrInputLevelEventArgs : EventArgs
    {
        [System.Diagnostics.DebuggerStepThrough]
        public CurrInputLevelEventArgs(float currentInputValue)
        {
            CurrentInput = currentInputValue;
        }
        public float CurrentInput { get; private set; }
    }
}
