/*
 * A static entry point holding the shared configuration and state: destination file, bitrate,
 * Debug switch, temporary file paths and the single Lib instance.
 * StartRecordMustRunOnUIThreadErrorEvent creates the Lib, fixes the temp paths and starts
 * recording. StopRecordEventRecordReady stops it and lets the background conversion report through
 * EventRecordReady. CheckPegel and GetMaxAvgPegel measure input and output levels on background
 * tasks through GetMasterPeakValue, keeping a capture device open in DeviceInWaveInInst. Errors
 * caught in the recorders and the stop task reach callers through EventError, and WriteDebugLog
 * writes into the temp folder only when Debug is set.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Threading;
using System.Threading.Tasks;
using NAudio.Wave;
namespace PrinoNia
{
    public static class PrinoNia
    {
        public static Lib lib;
        public static event EventHandler<CurrInputLevelEventArgs> EventMaximumCalculatedInAR;
        public static event EventHandler<CurrOutputLevelEventArgs> EventMaximumCalculatedOutAR;
        public static event EventHandler<bool> EventCheckComplete;
        public static event EventHandler<int> EventAvgLevelIn;
        public static event EventHandler<int> EventAvgLevelOut;

        // Event for full record available
        public static event EventHandler<bool> EventRecordReady;
        public static event EventHandler<Exception> EventError;

        /// <summary>
        /// Handlers get a null sender; with no subscriber the exception is dropped.
        /// </summary>
        public static void RaiseEventError(Exception ex)
        {
            if (EventError != null) EventError(null, ex);
        }


        /// <summary>
        /// Returns 0 until a recording has created lib.
        /// </summary>
        public static float GetNewVolumeLevel()
        {
            if (lib == null)
                return 0;
            return lib.GetNewVolumeLevel();
        }

        /// <summary>
        /// Must equal the marker appended by Devices.GetDevices, since Lib and GetMasterPeakValue
        /// strip it by this exact text.
        /// </summary>
        public const string StandardDevicePrefix = " (Standard)";
        public static string destFile;

        public static bool IsRecording;
        public static bool Debug;
        public static int bitRate;

        public static string TempDir;
        public static string fileInput;
        public static string fileOutput;
        public static string fileInputResampled;
        public static string fileOutputResampled;
        public static string fileMergedWav;
        public static string fileMergedMp3;

        public static float lastPeak;

        /// <summary>
        /// Returns silently when any argument is null. Lib is created once and then reused, and the
        /// temp paths are fixed on the first call that needs them. bitrate is handed to the LAME
        /// writer at conversion and defaults to 64.
        /// </summary>
        public static void StartRecordMustRunOnUIThreadErrorEvent(string deviceIn, string deviceOut, string destinationFile, int bitrate = 64)
        {
            try
            {
                if (deviceIn == null || deviceOut == null || destinationFile == null)
                {
                    return;
                }
                destFile = destinationFile;
                FileInfo destinationFileInfo = new FileInfo(destFile);

                bitRate = bitrate;

                if (lib == null)
                    lib = new Lib();

                lib.EventMaximumCalculatedInLib += OnEventMaximumCalculatedInAR;
                lib.EventMaximumCalculatedOutLib += OnEventMaximumCalculatedOutAR;

                if (!tempFileNamesSet)
                    SetTempFileNames();

                // IsRecording is set before lib.StartRecord runs, so it is already true if that
                // call throws.
                IsRecording = true;
                lib.StartRecord(deviceIn, deviceOut);
            }
            catch (Exception ex)
            {
                // A failed waveInOpen is rethrown with a message naming the missing input device,
                // followed by the original message and stack trace. The new exception's inner
                // exception is the original's inner exception, and other exceptions are thrown
                // again.
                if (ex.Message.Contains("Error calling waveInOpen"))
                    throw new Exception("Kein Eingabegerät verfügbar! \r\r" + ex.Message +
                                        "\r\r\rStackTrace:\r" + ex.StackTrace, ex.InnerException);
                throw ex;
            }
        }

        /// <summary>
        /// These re-raise level events with the sender passed on from Lib.
        /// </summary>
        static void OnEventMaximumCalculatedInAR(object sender, CurrInputLevelEventArgs e)
        {
            if (EventMaximumCalculatedInAR != null)
                EventMaximumCalculatedInAR(sender, e);
        }

        static void OnEventMaximumCalculatedOutAR(object sender, CurrOutputLevelEventArgs e)
        {
            if (EventMaximumCalculatedOutAR != null)
                EventMaximumCalculatedOutAR(sender, e);
        }
        public static List<string> GetInputDevices()
        {
            return Devices.GetDevices(NAudio.CoreAudioApi.DataFlow.Capture);
        }
        public static List<string> GetOutputDevices()
        {
            return Devices.GetDevices(NAudio.CoreAudioApi.DataFlow.Render);
        }

        /// <summary>
        /// Subscribes before stopping so the ready event fired by the background conversion is not
        /// missed. The handler is added once; without a started recording nothing happens.
        /// </summary>
        public static void StopRecordEventRecordReady()
        {
            if (lib == null)
                return;
            if (EventRecordReady != null)
            {
                lib.EventRecordReady -= EventRecordReady;
                lib.EventRecordReady += EventRecordReady;
            }
            lib.StopRecord();
            // IsRecording is cleared right after the stop request while conversion still runs, so
            // EventRecordReady, not this flag, marks the finished MP3.
            IsRecording = false;
        }


        static void testDelete(object sender, bool erfolg)
        {
            try
            {
                File.Delete(destFile);
            }
            catch (Exception ex)
            {
                ;
            }
        }



        /// <summary>
        /// Reports through EventCheckComplete whether either device's peak level rose above
        /// pegelMinLevel during the check. Durations below 2 are raised to 2. The input device is
        /// opened as a WaveIn by its device number and left recording in DeviceInWaveInInst. An
        /// instance with the same number is reused, and one with another number is replaced.
        /// </summary>
        public static void CheckPegel(string devIn, string devOut, int durationInSeconds, int pegelMinLevel)
        {
            if (durationInSeconds < 2)
                durationInSeconds = 2;

            if (!tempFileNamesSet)
                SetTempFileNames();

            int devInPegel = 0;
            int devOutPegel = 0;

            int devInNo = MicRecorder.GetDeviceNumber(devIn);

            if (DeviceInWaveInInst == null)
            {
                DeviceInWaveInInst = new WaveIn();
                DeviceInWaveInInst.DeviceNumber = devInNo;
                try
                {
                    DeviceInWaveInInst.StartRecording();
                }
                catch (Exception ex)
                {
                    // On a failed open, false is reported synchronously and the method ends
                    // without measuring. The disposed instance is cleared from DeviceInWaveInInst.
                    RaiseEventCheckComplete(null, false);
                    DeviceInWaveInInst.Dispose();
                    DeviceInWaveInInst = null;
                    return;
                }
            }
            else if (DeviceInWaveInInst.DeviceNumber != devInNo)
            {
                DeviceInWaveInInst.Dispose();
                DeviceInWaveInInst = new WaveIn();
                DeviceInWaveInInst.DeviceNumber = devInNo;
                try
                {
                    DeviceInWaveInInst.StartRecording();
                }
                catch (Exception ex)
                {
                    RaiseEventCheckComplete(null, false);
                    DeviceInWaveInInst.Dispose();
                    DeviceInWaveInInst = null;
                    return;
                }
            }

            // Takes durationInSeconds - 1 readings, one per second, and keeps the highest for each
            // device; durationInSeconds 5 gives 4 readings. The test is strict, so with
            // pegelMinLevel 10, a highest level of exactly 10 on both devices reports false.
            Task.Factory.StartNew(() =>
            {
                for (int i = 1; i < durationInSeconds; i++)
                {
                    int devOutPeak = GetMasterPeakValue(devOut, "out");
                    int devInPeak = GetMasterPeakValue(devIn, "in");

                    if (devInPegel < devInPeak)
                        devInPegel = devInPeak;

                    if (devOutPegel < devOutPeak)
                        devOutPegel = devOutPeak;

                    Thread.Sleep(1000);
                }

                if (devInPegel > pegelMinLevel || devOutPegel > pegelMinLevel)
                {
                    try
                    {
                        // If a handler throws, the event is raised again after 1 s and then after
                        // 5 s; a third failure is only logged.
                        RaiseEventCheckComplete(null, true);
                    }
                    catch (Exception ex)
                    {
                        try
                        {
                            Thread.Sleep(1000);
                            RaiseEventCheckComplete(null, true);
                        }
                        catch (Exception)
                        {
                            try
                            {
                                Thread.Sleep(5000);
                                RaiseEventCheckComplete(null, true);
                            }
                            catch (Exception)
                            {
                                PrinoNia.WriteDebugLog("Interner Fehler beim Aufruf von EventCheckComplete.", false);
                            }
                        }
                    }

                }
                else
                {
                    try
                    {
                        RaiseEventCheckComplete(null, false);
                    }
                    catch (Exception ex)
                    {
                        try
                        {
                            Thread.Sleep(1000);
                            RaiseEventCheckComplete(null, false);
                        }
                        catch (Exception)
                        {
                            try
                            {
                                Thread.Sleep(5000);
                                RaiseEventCheckComplete(null, false);
                            }
                            catch (Exception)
                            {
                                PrinoNia.WriteDebugLog("Interner Fehler beim Aufruf von EventCheckComplete.", false);
                            }
                        }
                    }
                }
            });
        }


        /// <summary>
        /// Shared by CheckPegel and GetMaxAvgPegel and kept between calls. In this class it is
        /// disposed only when the device number changes or opening fails.
        /// </summary>
        public static WaveIn DeviceInWaveInInst;

        private static void RaiseEventCheckComplete(object sender, bool erfolg)
        {
            if (EventCheckComplete != null)
                EventCheckComplete(sender, erfolg);
        }

        /// <summary>
        /// Samples both devices ten times a second for durationInSeconds, averages each device's
        /// ten highest readings and reports them through EventAvgLevelIn and EventAvgLevelOut.
        /// durationInSeconds must be at least 1, since the selection copies the first ten readings.
        /// Unlike CheckPegel, a failed input open is not reported; the input readings then stay 0
        /// and enter the average.
        /// </summary>
        public static void GetMaxAvgPegel(string devIn, string devOut, int durationInSeconds)
        {
            int avgPegelIn = 0;
            int avgPegelOut = 0;

            int requiredValuesCount = 10;
            // There is one slot per 100 ms reading below, so 3 seconds give 30 readings.
            int[] valuesIn = new int[durationInSeconds * 10];
            int[] valuesOut = new int[durationInSeconds * 10];

            if (!tempFileNamesSet)
                SetTempFileNames();


            int q = MicRecorder.GetDeviceNumber(devIn);

            if (DeviceInWaveInInst == null)
            {
                DeviceInWaveInInst = new WaveIn();
                DeviceInWaveInInst.DeviceNumber = q;
                try
                {
                    DeviceInWaveInInst.StartRecording();
                }
                catch (Exception ex)
                {
                    DeviceInWaveInInst.Dispose();
                    DeviceInWaveInInst = null;
                }
            }
            else if (DeviceInWaveInInst.DeviceNumber != q)
            {
                DeviceInWaveInInst.Dispose();
                DeviceInWaveInInst = new WaveIn();
                DeviceInWaveInInst.DeviceNumber = q;
                try
                {
                    DeviceInWaveInInst.StartRecording();
                }
                catch (Exception ex)
                {
                    DeviceInWaveInInst.Dispose();
                    DeviceInWaveInInst = null;
                }
            }


            Task.Factory.StartNew(() =>
            {
                // The 100 ms sleep makes the durationInSeconds * 10 iterations last about
                // durationInSeconds seconds, plus the time of the meter reads.
                for (int i = 0; i < durationInSeconds * 10; i++)
                {
                    // Input sampling is skipped while the reference is null, as after a failed
                    // open.
                    if (DeviceInWaveInInst != null)
                    {
                        int devInPeak = GetMasterPeakValue(devIn, "in");
                        valuesIn[i] = devInPeak;
                    }
                    int devOutPeak = GetMasterPeakValue(devOut, "out");
                    valuesOut[i] = devOutPeak;
                    Thread.Sleep(100);
                }

                if (valuesIn.Length != 0)
                {
                    string log = "";
                    foreach (int val in valuesIn)
                    {
                        log += val.ToString();
                        log += "   ";
                    }
                    WriteDebugLog(log);

                    // MAXIMA Methode
                    int[] maxValsIn = new int[requiredValuesCount];
                    Array.Copy(valuesIn, maxValsIn, requiredValuesCount);

                    // Each later reading larger than the smallest kept value replaces it, so the
                    // ten largest remain; for example, kept values 1..10 and a new reading of 7
                    // replace the 1. The sum is divided with integer division, so a sum of 455
                    // gives 45.
                    for (int i = requiredValuesCount; i < valuesIn.Length; i++)
                    {
                        int min = maxValsIn.Min();
                        if (valuesIn[i] > min)
                        {
                            maxValsIn[Array.IndexOf(maxValsIn, min)] = valuesIn[i];
                        }
                    }
                    int divideIn = 0;
                    foreach (int val in maxValsIn)
                    {
                        divideIn += val;
                    }
                    avgPegelIn = divideIn / maxValsIn.Length;

                }



                // MAXIMA Methode
                int[] maxValsOut = new int[requiredValuesCount];
                Array.Copy(valuesOut, maxValsOut, requiredValuesCount);

                for (int i = requiredValuesCount; i < valuesOut.Length; i++)
                {
                    int min = maxValsOut.Min();
                    if (valuesOut[i] > min)
                    {
                        maxValsOut[Array.IndexOf(maxValsOut, min)] = valuesOut[i];
                    }
                }
                int divideOut = 0;
                foreach (int val in maxValsOut)
                {
                    divideOut += val;
                }
                avgPegelOut = divideOut / maxValsOut.Length;




                #region events mehrfach ausführen

                // Each event is tried up to three times, waiting 1 s before the second try and 5 s
                // before the third. A try fails only when a handler throws.
                int counter = 0;
                bool erg = false;
                do
                {
                    if (counter == 1)
                        System.Threading.Thread.Sleep(1000);
                    else if (counter == 2)
                        System.Threading.Thread.Sleep(5000);

                    erg = CallEventAvgLevelIn(avgPegelIn);

                    counter++;

                    if (counter > 2)
                    {
                        PrinoNia.WriteDebugLog("Interner Fehler beim Aufruf von CallEventAvgLevelIn.", false);
                    }
                } while (!erg && counter < 3);

                counter = 0;
                erg = false;
                do
                {
                    if (counter == 1)
                        System.Threading.Thread.Sleep(1000);
                    else if (counter == 2)
                        System.Threading.Thread.Sleep(5000);

                    erg = CallEventAvgLevelOut(avgPegelOut);

                    counter++;

                    if (counter > 2)
                    {
                        PrinoNia.WriteDebugLog("Interner Fehler beim Aufruf von CallEventAvgLevelOut.", false);
                    }
                } while (!erg && counter < 3);
                #endregion
            });


        }

        /// <summary>
        /// Returns true also when nothing is subscribed.
        /// </summary>
        private static bool CallEventAvgLevelIn(int avgPegelIn)
        {
            try
            {
                if (EventAvgLevelIn != null)
                    EventAvgLevelIn(null, avgPegelIn);
                return true;
            }
            catch (Exception ex)
            {
                return false;
            }
        }

        private static bool CallEventAvgLevelOut(int avgPegelOut)
        {
            try
            {
                if (EventAvgLevelOut != null)
                    EventAvgLevelOut(null, avgPegelOut);
                return true;
            }
            catch (Exception ex)
            {
                return false;
            }
        }

        private static bool CallEventAvgLevelIn1(int avgPegelIn)
        {
            try
            {
                if (EventAvgLevelIn != null)
                    EventAvgLevelIn(null, avgPegelIn);
                return true;
            }
            catch (Exception ex)
            {
                return false;
            }
        }

        /// <summary>
        /// devName must not be null. The " (Standard)" marker is removed before lookup, and a name
        /// that matches no active endpoint yields 0.
        /// </summary>
        public static int GetMasterPeakValue(string devName, string dataflow)
        {
            if (!tempFileNamesSet)
                SetTempFileNames();
            int pegel = 0;

            if (devName.ToString().EndsWith(StandardDevicePrefix)) // Nullauswahl im Dropdown
                devName = devName.Trim().Substring(0, (devName.Trim().Length - StandardDevicePrefix.Length));
            pegel = Devices.GetMasterPeakValue(devName, dataflow);
            return pegel;
        }

        public static bool tempFileNamesSet = false;
        /// <summary>
        /// Paths are built once per process: tempFileNamesSet stays true, so every later recording
        /// and check reuses the same names. The time of day is used with colons turned into dots,
        /// because Windows file names cannot hold ':'; a short time "14:05" gives "In-14.05.wav".
        /// GetTempPath ends in a separator, so the concatenation yields an AudioRecord subfolder.
        /// </summary>
        private static void SetTempFileNames()
        {
            TempDir = Path.GetTempPath() + "AudioRecord";

            string date = DateTime.Now.ToShortTimeString().Replace(":", ".");
            string wavExtension = ".wav";
            string mp3Extension = ".mp3";

            string fileName = "In-" + date + wavExtension;
            fileInput = Path.Combine(TempDir, fileName);
            fileName = "Out-" + date + wavExtension;
            fileOutput = Path.Combine(TempDir, fileName);
            fileName = "InResampled-" + date + wavExtension;
            fileInputResampled = Path.Combine(TempDir, fileName);
            fileName = "OutResampled-" + date + wavExtension;
            fileOutputResampled = Path.Combine(TempDir, fileName);
            fileName = "MergedWav-" + date + wavExtension;
            fileMergedWav = Path.Combine(TempDir, fileName);
            fileName = "MergedMp3-" + date + mp3Extension;
            fileMergedMp3 = Path.Combine(TempDir, fileName);

            tempFileNamesSet = true;
        }

        /// <summary>
        /// Returns at once for empty text or when Debug is off. The write happens on a background
        /// task into the temp folder, whose files survive because DeleteTemporaryFiles skips
        /// deletion in Debug mode. The file name carries the current short time, so a new file
        /// starts whenever that string changes. A failed write is retried once after 1 s.
        /// </summary>
        public static void WriteDebugLog(string text, bool retry = false)
        {
            if (text == "")
                return;

            if (!Debug)
                return;

            if (!tempFileNamesSet)
                SetTempFileNames();
            Task.Factory.StartNew(() =>
            {
                try
                {
                    string filename = Path.Combine(TempDir, "log" + DateTime.Now.ToShortTimeString().Replace(":", ".") + ".txt");
                    File.AppendAllText(filename, text + Environment.NewLine);
                }
                catch (Exception ex)
                {
                    if (!retry)
                    {
                        Thread.Sleep(1000);
                        WriteDebugLog(text, true);
                    }
                }
            });
        }
    }
}
