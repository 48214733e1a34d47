/*
 * Finds the configuration at startup from a per-user registry value. When that value is an https
 * address, it launches a helper executable that downloads the configuration, then polls the user
 * data folders until a completion marker file appears. After that, the path switches to the local
 * config when offline. A missing path opens the install wizard, and a found config is loaded with
 * InitConfig, which raises either the aborted or the complete callback. Any exception inside
 * InitializeConfigFromRegistry is passed to Common.ShowError, while CleanUpOldDirectories
 * separately deletes leftover archive, backup, map cache and log data and swallows its errors.
 */
using System;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Threading;
using System.Windows.Forms;
using Microsoft.VisualBasic.CompilerServices;
using Microsoft.Win32;

namespace Elledex.Core
{
    public partial class Initializations
    {
        /// <summary>
        /// Yields an empty string when the subkey is missing or has no such value, so callers test
        /// for empty.
        /// </summary>
        public static string GetOIConfigPathFromRegisty()
        {
            string res;
            using (var RK = Registry.CurrentUser.OpenSubKey(@"Software\Outlook Elledex")) res = RK is null ? "" : Conversions.ToString(RK.GetValue("OIConfigPath", ""));
            return res;
        }

        private void InitializeConfigFromRegistry()
        {
            try
            {
                // Überprüfen Sie zunächst, ob der OIConfigPath vorhanden ist
                OIConfigPath = GetOIConfigPathFromRegisty();
                if (OIConfigPath.ToLower().StartsWith("https"))
                {
                    Common.IsOffline = true;
                    string Executable = Path.Combine(Application.StartupPath, "Elledex.API.MSGraph.exe");
                    string OSDUserPath = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Pelnenix Software", "Outlook Elledex");
                    string OSDUserPath64bit = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "Outlook Elledex");
                    string CompleteFileName = "API-HTTPS-InitCompleted";
                    // When neither the local config nor a file at the configured path exists, the
                    // completion marker is removed so the download below runs again. Only the
                    // first folder found holding a marker is cleared, and a failed delete is
                    // ignored.
                    if (File.Exists(Common.LocalConfigPath) == false & File.Exists(OIConfigPath) == false)
                    {
                        try
                        {
                            if (File.Exists(Path.Combine(OSDUserPath, CompleteFileName)))
                                File.Delete(Path.Combine(OSDUserPath, CompleteFileName));
                            else if (File.Exists(Path.Combine(OSDUserPath64bit, CompleteFileName)))
                                File.Delete(Path.Combine(OSDUserPath64bit, CompleteFileName));
                        }
                        catch (Exception ex)
                        {
                        }
                    }

                    // The download runs only when the helper executable sits next to the
                    // application and no marker exists in either folder, so a finished download is
                    // not repeated on later starts.
                    if (File.Exists(Executable) && !File.Exists(Path.Combine(OSDUserPath, CompleteFileName)) && !File.Exists(Path.Combine(OSDUserPath64bit, CompleteFileName)))
                    {
                        string Temp = string.Empty;
                        using (var RK = Registry.CurrentUser.OpenSubKey(@"Software\Pelnenix Software\Outlook Elledex")) Temp = Conversions.ToString(RK?.GetValue("APIMSGraphClientID", "")) ?? string.Empty;
                        // Without a client id the helper is not started: the user is told, the
                        // abort callback fires, and the thrown exception lands in the outer catch.
                        if (Temp.IsEmptyOrWhiteSpace())
                        {
                            string MsgTxt = string.Format("Es konnte keine 'ClientID' ermittelt werden!{0}" + "Bitte konfigurieren Sie Outlook Elledex korrekt oder wenden sich an Ihren Administrator.", StringExtensions.Repeat("\r\n", 2));
                            MsgTxt.ShowMsgBox();
                            OnInitializiationAborted();
                            throw new FileNotFoundException(MsgTxt, OIConfigPath);
                        }

                        var handler = InitializiationNewStateEvent;
                        if (handler is object)
                            handler("Lade Konfiguration (Starte Download ...)");
                        // Process.Start returns at once, and the loop below is what waits for the
                        // helper.
                        Process.Start(Executable);
                        int y = 0, DownloadCounter = 0;
                        // y counts seconds without progress and resets whenever the total file
                        // count in both folders changes, so the limit is about 91 idle seconds,
                        // not total time. A download adding a file every 30 seconds keeps waiting
                        // until the marker appears, and the calling thread is blocked meanwhile.
                        while (!File.Exists(Path.Combine(OSDUserPath, CompleteFileName)) && !File.Exists(Path.Combine(OSDUserPath64bit, CompleteFileName)) && y <= 90)
                        {
                            Thread.Sleep(1000);
                            int FileCount = 0;
                            if (Directory.Exists(OSDUserPath))
                                FileCount += Directory.GetFiles(OSDUserPath, "*", SearchOption.AllDirectories).Count();
                            if (Directory.Exists(OSDUserPath64bit))
                                FileCount += Directory.GetFiles(OSDUserPath64bit, "*", SearchOption.AllDirectories).Count();
                            if (FileCount != DownloadCounter)
                            {
                                y = 0;
                                DownloadCounter = FileCount;
                            }

                            var progressHandler = InitializiationNewStateEvent;
                            if (progressHandler is object)
                                progressHandler(string.Format("Lade Konfiguration (Download von Datei {0})", DownloadCounter));
                            y += 1;
                        }
                    }
                }

                // In offline mode the https value is replaced by the local config path, so the
                // checks below test a file path instead of the address.
                if (Common.IsOffline)
                    OIConfigPath = Common.LocalConfigPath;
                // An empty path means no registry value was set, which leads to the install wizard
                // instead of an error.
                if (Operators.CompareString(OIConfigPath, "", false) == 0)
                {
                    OnShowInstallWizard();
                    return;
                }

                // Loading proceeds if either the local config or the configured file exists; only
                // when both are missing is initialization aborted.
                if (File.Exists(Common.LocalConfigPath) == false & File.Exists(OIConfigPath) == false)
                {
                    OnInitializiationAborted();
                    throw new FileNotFoundException("Es konnte keine Konfiguration gefunden werden!", OIConfigPath);
                }

                InitConfig();
                // InitConfig must set both the configuration and MDB; if either is null,
                // initialization aborts without an error message.
                if (Common.OIConfig.IsNull() | Common.MDB.IsNull())
                {
                    OnInitializiationAborted();
                    return;
                }

                OnInitializiationComplete();
            }
            catch (Exception ex)
            {
                Common.ShowError(ex, true, "");
            }
        }

        /// <summary>
        /// The archive and backup steps have no guard of their own, so an exception there skips all
        /// later cleanup through the outer catch, while the later steps each swallow their own
        /// failures.
        /// </summary>
        public static void CleanUpOldDirectories()
        {
            try
            {
                var dirArchivMD = new DirectoryInfo(Path.Combine(Common.LocalWorkingPath, "Archiv MasterData"));
                if (dirArchivMD.Exists)
                    dirArchivMD.Delete(true);
                int i = 1;
                // Runs for i = 1 to 32, deleting Backup(V1).zip through Backup(V32).zip where
                // present.
                do
                {
                    var fiArchivBackup = new FileInfo(Path.Combine(Common.LocalReportsPath, string.Format("Backup(V{0}).zip", i)));
                    if (fiArchivBackup.Exists)
                        fiArchivBackup.Delete();
                    i += 1;
                }
                while (i <= 32);
                try
                {
                    var dirOpenStreetMap = new DirectoryInfo(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), @"Pelnenix Software\OpenStreetCache"));
                    if (dirOpenStreetMap.Exists)
                    {
                        dirOpenStreetMap.Delete(true);
                        // The parent folder is removed only when deleting the cache left it with
                        // no subfolders and no files.
                        if (dirOpenStreetMap.Parent.Exists && dirOpenStreetMap.Parent.EnumerateDirectories().Count() < 1 && dirOpenStreetMap.Parent.EnumerateFiles().Count() < 1)
                            dirOpenStreetMap.Parent.Delete();
                    }
                }
                catch (Exception ex)
                {
                }

                try
                {
                    // Log files are kept while debug logging is on for the user.
                    if (Directory.Exists(Common.GetLocalPath(LoggingHelper.LocalLogFolderName)) && !Common.OIConfigUser.DebugLogging)
                        Directory.Delete(Common.GetLocalPath(LoggingHelper.LocalLogFolderName), true);
                }
                catch (Exception ex)
                {
                }

                if (!Common.OIConfigUser.DebugLogging)
                {
                    try
                    {
                        if (Directory.Exists(Common.GetLocalPath(LoggingHelper.LocalLogFolderNameOLD)) && !Common.OIConfigUser.DebugLogging)
                            Directory.Delete(Common.GetLocalPath(LoggingHelper.LocalLogFolderNameOLD), true);
                    }
                    catch (Exception ex)
                    {
                        // If the whole old log folder cannot be deleted, each file is deleted on
                        // its own, so files that can be removed still go and those that fail are
                        // skipped.
                        try
                        {
                            var oldLogFiles = Directory.EnumerateFiles(Common.GetLocalPath(LoggingHelper.LocalLogFolderNameOLD));
                            foreach (string strCurFile in oldLogFiles)
                            {
                                try
                                {
                                    File.Delete(strCurFile);
                                }
                                catch (Exception)
                                {
                                }
                            }
                        }
                        catch (Exception)
                        {
                        }
                    }
                }
            }
            catch (Exception ex)
            {
            }
        }
    }
}
