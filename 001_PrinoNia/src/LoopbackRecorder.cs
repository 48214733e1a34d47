/*
 * Records what an output endpoint plays through WASAPI loopback into a WAV file and reports its
 * loudness. Each captured buffer is written to the file, and its samples are fed to a
 * SampleAggregator. That aggregator's MaximumCalculated callback turns the peak into a 0–100 level
 * raised as EventMaximumCalculatedOut. StartRecording and StopRecording only start capture and
 * request a stop; the file is closed and the capture disposed in the RecordingStopped handler.
 */
using NAudio.CoreAudioApi;
using NAudio.Wave;
using System;
using System.Linq;

namespace PrinoNia
{
    class LoopbackRecorder
    {
        private IWaveIn _waveIn;
        private WaveFileWriter _writer;
        private MMDevice _device;
        private readonly SampleAggregator sampleAggregatorLR;
        private float lastPeak;
        bool _isRecording = false;
        public event EventHandler<CurrOutputLevelEventArgs> EventMaximumCalculatedOut;


        public LoopbackRecorder(MMDevice device)
        {
            _device = device;
            sampleAggregatorLR = new SampleAggregator();
        }

        /// <summary>
        /// A second call while recording returns without effect. _isRecording becomes true only
        /// after capture has started, and a throw from StartRecording reaches the caller.
        /// </summary>
        public void StartRecording(string fileName)
        {
            if (_isRecording)
            {
                return;
            }

            if (_device != null)
                _waveIn = new WasapiLoopbackCapture(_device);
            else
                _waveIn = new WasapiLoopbackCapture();
            _writer = new WaveFileWriter(fileName, _waveIn.WaveFormat);

            // NotificationCount is set to a tenth of the sample rate, for example 4800 at 48000
            // Hz.
            sampleAggregatorLR.NotificationCount = _waveIn.WaveFormat.SampleRate / 10;
            try
            {
                _waveIn.DataAvailable += OnDataAvailable;
                _waveIn.RecordingStopped += OnRecordingStopped;
                _waveIn.StartRecording();
                _isRecording = true;
            }
            catch (Exception ex)
            {
                throw;
            }

            sampleAggregatorLR.MaximumCalculated += OnRecorderMaximumCalculated;

        }

        public void OnRecorderMaximumCalculated(object sender, MaxSampleEventArgs e)
        {
            try
            {
                // The peak is the larger magnitude of the two extremes. For example, a max of 0.2
                // and a min of -0.5 give 0.5, which CurrentOutputLevel reports as 50.
                lastPeak = (Math.Max(e.MaxSample, Math.Abs(e.MinSample)));

                if (EventMaximumCalculatedOut != null)
                    EventMaximumCalculatedOut(this, new CurrOutputLevelEventArgs(CurrentOutputLevel));
            }
            catch (Exception ex)
            {
                PrinoNia.RaiseEventError(ex);
            }
        }

        public float CurrentOutputLevel
        {
            get { return lastPeak * 100; }
        }


        public void StopRecording()
        {
            // Does nothing before StartRecording or after the stop has completed, since
            // OnRecordingStopped clears _waveIn.
            if (_waveIn == null)
                return;
            
            _waveIn.StopRecording();
        }

        /// <summary>
        /// Closing the writer here completes the WAV file and releases it; Lib.StopRecord waits for
        /// this by trying to rename the file. A capture error delivered with the stop is rethrown
        /// after cleanup, so it reaches PrinoNia.RaiseEventError.
        /// </summary>
        private void OnRecordingStopped(object sender, StoppedEventArgs e)
        {
            try
            {
                if (_writer != null)
                {
                    _writer.Close();
                    _writer = null;
                }
                if (_waveIn != null)
                {
                    _waveIn.Dispose();
                    _waveIn = null;
                }
                _isRecording = false;

                if (e.Exception != null)
                    throw e.Exception;
            }
            catch (Exception ex)
            {
                PrinoNia.RaiseEventError(ex);
            }
        }

        private void OnDataAvailable(object sender, WaveInEventArgs e)
        {
            try
            {
                // The raw bytes go to the file unchanged; the level analysis below only reads the
                // buffer.
                _writer.Write(e.Buffer, 0, e.BytesRecorded);

                // Reads 32-bit float samples when the capture format is float, otherwise
                // 16-bit little-endian PCM.
                WaveFormat format = _writer.WaveFormat;
                if (format.Encoding == WaveFormatEncoding.IeeeFloat ||
                    (format.Encoding == WaveFormatEncoding.Extensible && format.BitsPerSample == 32))
                {
                    for (int i = 0; i + 3 < e.BytesRecorded; i += 4)
                        sampleAggregatorLR.Add(BitConverter.ToSingle(e.Buffer, i));
                }
                else
                for (int i = 0; i < e.BytesRecorded; i += 2)
                {
                    // Little-endian bytes 0x00, 0x80 form -32768, which divides to -1.0.
                    short sample = (short)((e.Buffer[i + 1] << 8) | e.Buffer[i + 0]);
                    float sample32 = sample / 32768f;
                    sampleAggregatorLR.Add(sample32);
                }
            }
            catch (Exception ex)
            {
                PrinoNia.RaiseEventError(ex);
            }
        }
    }

    public class CurrOutputLevelEventArgs : EventArgs
    {
        [System.Diagnostics.DebuggerStepThrough]
        public CurrOutputLevelEventArgs(float currentOutputValue)
        {
            CurrentOutput = currentOutputValue;
        }
        public float CurrentOutput { get; private set; }
        public float MinSample { get;  private set; }
    }
}
