/*
 * Runs one recording session. StartRecord clears the temporary folder and starts a microphone
 * recorder and a loopback recorder that write WAV files there. StopRecord stops both, then on a
 * background task waits for the loopback file to be released, converts the two files into one MP3,
 * copies it to the destination and raises EventRecordReady. Level events from both recorders are
 * re-raised with this instance as sender. File paths, the destination and the Debug switch come
 * from static PrinoNia state.
 */
using NAudio.CoreAudioApi;
using NAudio.Wave;
using System;
using System.IO;
using System.Threading.Tasks;

namespace PrinoNia
{
    public class Lib
    {
        private MicRecorder recIn;
        private LoopbackRecorder recOut;
        public event EventHandler<bool> EventRecordReady;
        public event EventHandler<CurrInputLevelEventArgs> EventMaximumCalculatedInLib;
        public event EventHandler<CurrOutputLevelEventArgs> EventMaximumCalculatedOutLib;

        public float GetNewVolumeLevel()
        {
            if (recIn == null)
                return 0;
            return recIn.CurrentInputLevel;
        }

        /// <summary>
        /// Device names may carry the " (Standard)" marker added by Devices.GetDevices; it is cut
        /// off before lookup. The output device is resolved by Devices.GetDevice, so a name with no
        /// match gives null, and LoopbackRecorder then falls back to the default render endpoint.
        /// </summary>
        public void StartRecord(string deviceIn, string deviceOut)
        {
            if (deviceIn.EndsWith(PrinoNia.StandardDevicePrefix))
                deviceIn = deviceIn.Substring(0, (deviceIn.Length - PrinoNia.StandardDevicePrefix.Length)).Trim();
            if (deviceOut.EndsWith(PrinoNia.StandardDevicePrefix))
                deviceOut = deviceOut.Substring(0, (deviceOut.Length - PrinoNia.StandardDevicePrefix.Length)).Trim();

            DeleteTemporaryFiles();

            // The temp folder is created on another task. The recorders opened below rely on the
            // one-second pause for that folder to exist.
            Task.Factory.StartNew(() =>
            {
                Directory.CreateDirectory(PrinoNia.TempDir);
            });
            // Sicherheitspause für Workaround
            System.Threading.Thread.Sleep(1000);

            recIn = new MicRecorder(deviceIn);
            recIn.EventMaximumCalculatedIn += OnEventMaximumCalculatedIn;

            recOut = new LoopbackRecorder(Devices.GetDevice(deviceOut));
            recOut.EventMaximumCalculatedOut += OnEventMaximumCalculatedOut;

            recIn.BeginMonitoring(PrinoNia.fileInput);
            recOut.StartRecording(PrinoNia.fileOutput);
        }

        void OnEventMaximumCalculatedOut(object sender, CurrOutputLevelEventArgs e)
        {
            if (EventMaximumCalculatedOutLib != null)
                EventMaximumCalculatedOutLib(this, e);
        }

        void OnEventMaximumCalculatedIn(object sender, CurrInputLevelEventArgs e)
        {
            if (EventMaximumCalculatedInLib != null)
                EventMaximumCalculatedInLib(this, e);
        }


        private void DeleteTemporaryFiles()
        {
            if (PrinoNia.Debug)
                return;

            try
            {
                if (Directory.Exists(PrinoNia.TempDir))
                    Directory.Delete(PrinoNia.TempDir, true);
            }
            catch (Exception ex)
            {
                // Can not be deleted
            }
        }

        public void StopRecord()
        {
            PrinoNia.WriteDebugLog("start");
            if (recIn == null)
            {
                PrinoNia.WriteDebugLog("    recIn ist null   ");
            }
            if (recOut == null)
            {
                PrinoNia.WriteDebugLog("   recOut ist null   ");
            }
            recIn.Stop();
            recOut.StopRecording();

            // The rest runs on a background task, so StopRecord returns before the MP3 exists.
            // Success is reported through EventRecordReady and failures through
            // PrinoNia.RaiseEventError.
            Task.Factory.StartNew(() =>
            {
                try
                {
                    var info = new FileInfo(PrinoNia.fileOutput);
                    int i = 0;
                    // Renaming the loopback file away and back fails while the file is still open,
                    // so success means LoopbackRecorder has closed its writer in
                    // OnRecordingStopped. Up to 150 attempts 100 ms apart give about 15 seconds,
                    // after which conversion starts anyway.
                    while (i < 150)
                    {
                        try
                        {
                            info.Refresh();
                            info.MoveTo(info.FullName + "x");
                            info.MoveTo(info.FullName.Substring(0, (info.FullName.Length - 1)));
                            break;
                        }
                        catch (Exception ex)
                        { System.Threading.Thread.Sleep(100); }
                        i++;
                    }
                    Convert();

                    string sourceFile = PrinoNia.fileMergedMp3;
                    FileInfo drinfo = new FileInfo(PrinoNia.destFile);
                    Directory.CreateDirectory(drinfo.DirectoryName);
                    File.Copy(sourceFile, PrinoNia.destFile, true);
                    // Temp files are removed after the copy, except in Debug mode, where
                    // DeleteTemporaryFiles returns at once.
                    DeleteTemporaryFiles();
                    if (EventRecordReady != null)
                        EventRecordReady(this, true);
                }

                catch (Exception ex)
                {
                    PrinoNia.RaiseEventError(ex);
                }
            });
        }

        private void Convert()
        {
            Converter.ResampleWav(PrinoNia.fileInput, PrinoNia.fileInputResampled);
            Converter.ResampleWav(PrinoNia.fileOutput, PrinoNia.fileOutputResampled);
            Converter.Merge(PrinoNia.fileInputResampled, PrinoNia.fileOutputResampled, PrinoNia.fileMergedWav);
            Converter.ConvertWavToMP3(PrinoNia.fileMergedWav);
        }
    }
}
