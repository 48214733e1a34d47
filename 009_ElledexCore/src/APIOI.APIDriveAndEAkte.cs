/*
 * Decides whether a path is served by the document API and fetches eAkte documents for local use.
 * In backup file mode, CheckIfAPIDrive and GetEAktePDF write a request file named with a shared
 * timestamp into TransFolderPathAPI. They then wait through CheckResponseAPI for a matching file
 * in TransFolderPathAPIResponse. In plain file mode, CheckIfAPIDrive only compares the path
 * against the prefixes in apiDrives. TryGeteAkteFileFromHTTP first tries GetEAktePDF for eAkte
 * URLs, then falls back to a direct HTTP download into a renamed temp file.
 */
using DevExpress.XtraSplashScreen;
using Elledex.Core.My;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.IO;
using System.Linq;
using System.Net;
using System.Runtime.CompilerServices;
using System.Threading.Tasks;

namespace Elledex.Core
{
    public static partial class APIOI
    {
        /// <summary>The drives (path prefixes, ';'-separated) whose files the API serves in file mode.</summary>
        private static string apiDrives = "";

        /// <summary>
        /// Returns true only when the API claims the path. Any failure along the way yields false
        /// instead of an exception.
        /// </summary>
        public static bool CheckIfAPIDrive(string path, bool checkIfinRootFolder = false)
        {
            if (inCompleteConfig)
            {
                return false;
            }

            // Temp files are never sent to the API, so copies this class creates itself are not
            // claimed again.
            if (path.StartsWith(Path.GetTempPath(), StringComparison.InvariantCultureIgnoreCase))
            {
                return false;
            }

            // Backup mode takes precedence over file mode: once this branch runs, the file-mode
            // prefix check below is never reached.
            if (FileModeBackupIsActive)
            {
                if (!IsSharepointOnlineModus)
                {
                    try
                    {
                        // A dot is taken to mean a file path. A path whose drive or share root
                        // exists locally is a normal file-system path. A path such as an http URL
                        // throws here, and the catch lets it go on to the API.
                        if (path.Contains("."))
                        {
                            if (new FileInfo(path).Directory.Root.Exists)
                            {
                                return false;
                            }
                        }
                        else if (new DirectoryInfo(path).Root.Exists)
                        {
                            return false;
                        }
                    }
                    catch (Exception ex)
                    {
                        ProjectData.SetProjectError(ex);
                        ex.SaveIfDebugmodus();
                        ProjectData.ClearProjectError();
                    }
                }

                if (!IsInitalized)
                    InitAPI(false);

                CheckIfAPIIsRunning();

                // One timestamp names both the request and the response file, so CheckResponseAPI
                // waits for the answer to exactly this request.
                string now = DateTime.Now.ToString("dd.MM.yyyy H_mm_ss_fff");
                string responseFile = Path.Combine(TransFolderPathAPIResponse, $"APICheckIfAPIDrive-{now}");
                try
                {
                    // The request file holds three lines: the path, the CheckIfinRootFolder flag
                    // and the response file path.
                    File.WriteAllLines(Path.Combine(TransFolderPathAPI, $"APICheckIfAPIDrive-{now}"), new[] { path, string.Format("CheckIfinRootFolder:{0}", checkIfinRootFolder.ToString()), "ResponseFilePath:" + responseFile });


                    // Seconds passed to CheckResponseAPI. Debug mode doubles the wait from 60 to
                    // 120.
                    int interval;
                    if (Common.DebugModus == false)
                    {
                        interval = 60;
                    }
                    else
                    {
                        interval = 120;
                    }

                    // Only the first element of the response tuple is used, as the yes/no answer.
                    return CheckResponseAPI(responseFile, interval).Item1;
                }
                catch (Exception ex)
                {
                    ProjectData.SetProjectError(ex);
                    if (Common.DebugModus)
                    {
                        ex.Show();
                    }
                    else
                    {
                        ex.Save();
                    }

                    ProjectData.ClearProjectError();
                }

                return false;
            }

            if (FileModeIsActive)
            {
                try
                {
                    // Matching is a case-insensitive prefix test. For example, with apiDrives
                    // "X:\;Y:\" the path "x:\Akte\a.pdf" matches "X:\". Empty entries, such as one
                    // after a trailing ';', are skipped.
                    string[] strings = apiDrives.Split(";");
                    for (int i = 0, loopTo = strings.Length - 1; i <= loopTo; i++)
                    {
                        string strItem = strings[i];
                        if (!string.IsNullOrWhiteSpace(strItem) && path.ToLower().StartsWith(strItem.ToLower()))
                        {
                            // The API is initialised on first use. The answer is whether
                            // initialisation succeeded, not just the prefix match.
                            if (!IsInitalized && !inCompleteConfig)
                            {
                                InitAPI(false);
                            }

                            return IsInitalized;
                        }
                    }
                }
                catch (Exception ex)
                {
                    ProjectData.SetProjectError(ex);
                    ProjectData.ClearProjectError();
                }
            }

            return false;
        }



        /// <summary>
        /// Asks the API to write the document at filepath into tempFilePath. The response content
        /// is not read, and the caller checks whether tempFilePath exists afterwards.
        /// </summary>
        public static void GetEAktePDF(string filepath, string tempFilePath)
        {
            CheckIfAPIIsRunning();

            string now = DateTime.Now.ToString("dd.MM.yyyy H_mm_ss_fff");
            string responseFile = Path.Combine(TransFolderPathAPIResponse, $"APIGetPdf-{now}");
            try
            {
                File.WriteAllLines(Path.Combine(TransFolderPathAPI, $"APIGetPdf-{now}"), new[] { filepath, "ResponseFilePath:" + responseFile, tempFilePath });

                // The base wait is 60 seconds, or 120 in debug mode.
                var interval = RuntimeHelpers.GetObjectValue(Interaction.IIf(Common.DebugModus, 120, 60));

                // eAkte requests get four times the wait, which is 240 or 480 seconds.
                if (ApiType == ApiKind.eAkte)
                    interval = Operators.MultiplyObject(interval, 4);

                CheckResponseAPI(responseFile, Conversions.ToInteger(interval));
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                ex.Show();
                ProjectData.ClearProjectError();
            }
        }

        /// <summary>
        /// Returns a local path for the document: the input unchanged when there is nothing to
        /// fetch, a temp file on success, or an empty string when the download fails.
        /// </summary>
        public static string TryGeteAkteFileFromHTTP(string filepath, bool ignorePDFEnding = false)
        {
            // The test is on "pdf" without a dot, so any path ending in those letters counts. With
            // ignorePDFEnding set, all paths go on.
            if (!filepath.ToLower().EndsWith("pdf") & !ignorePDFEnding)
            {
                return filepath;
            }

            else
            {
                // For eAkte URLs the API route is tried first. If it produces no file, the direct
                // download below is used.
                if (ApiType == ApiKind.eAkte && filepath.ToLower().StartsWith("http"))
                {
                    var tempFilePath = Documents.GetTempFileName("Dokument.pdf", false);

                    GetEAktePDF(filepath, tempFilePath);

                    if (File.Exists(tempFilePath))
                        return tempFilePath;
                }

                if (string.IsNullOrWhiteSpace(filepath))
                {
                    return filepath;
                }
                else
                {
                    if (Common.OIConfig.IsLizenzFSIntern == false)
                    {
                        ignorePDFEnding = false;
                    }

                    FileInfo fi;
                    string name = null;
                    try
                    {
                        try
                        {
                            // Path.GetTempFileName creates an empty file. Its extension is then
                            // replaced by the source file's extension, lower-cased and without the
                            // dot.
                            fi = new FileInfo(Path.GetTempFileName());
                            fi.ChangeExtension(Path.GetExtension(filepath).ToLower().Replace(".", ""));

                            try
                            {
                                int separatorIndex = filepath.LastIndexOfAny(new[] { '/', '\\' });
                                int extensionIndex = filepath.LastIndexOf(".");
                                name = filepath.Substring(separatorIndex + 1, checked(extensionIndex - separatorIndex - 1));
                            }
                            catch (Exception ex)
                            {
                                ProjectData.SetProjectError(ex);
                                ProjectData.ClearProjectError();
                            }

                            // A null or blank name becomes "Download". The appended ticks keep
                            // repeated downloads of the same document from sharing a file name.
                            fi.RenameFileWithoutExtension(Documents.RemoveInvalidFileNameChars($"{name.IfEmptyOrWhiteSpace("Download")}-{DateAndTime.Now.Ticks}"));

                            SplashScreenManager.ShowForm(Common.MainForm, typeof(global::Elledex.Core.ProgressWaitForm), false, true, false, 2000);
                            global::DevExpress.XtraSplashScreen.SplashScreenManager.Default?.SendCommand(global::Elledex.Core.ProgressWaitForm.WaitFormCommand.ChangeVisibilityProgressbar, false);
                            global::DevExpress.XtraSplashScreen.SplashScreenManager.Default?.SetWaitFormDescription($"Die Datei '{name.IfEmptyOrWhiteSpace(filepath)}' wird bereitgestellt ...");

                            string user = "";
                            string pass = "";

                            // The first line of eAkteConfig.xml is the user and the second line is
                            // the encrypted password. If the file is missing or unreadable, both
                            // stay empty and the default Windows credentials are used.
                            if (File.Exists(Common.GetLocalPath(Path.Combine("API", "eAkteConfig.xml"))))
                            {
                                try
                                {

                                    var lines = File.ReadLines(Common.GetLocalPath(Path.Combine("API", "eAkteConfig.xml")));
                                    var u = lines.ElementAtOrDefault(0);

                                    var p = lines.ElementAtOrDefault(1);
                                    if (p.IsNotEmptyOrWhiteSpace())
                                    {
                                        p = p.DecryptFromString();
                                        // After decryption, placeholder sequences are turned back
                                        // into German umlauts and ß.
                                        p = p.Replace("#ae#", "ä").Replace("#AE#", "Ä").Replace("#oe#", "ö").Replace("#OE#", "Ö").Replace("#ue#", "ü").Replace("#UE#", "Ü").Replace("#sz#", "ß");

                                    }
                                    user = u;
                                    pass = p;


                                }
                                catch (Exception ex)
                                {
                                    ProjectData.SetProjectError(ex);
                                    ProjectData.ClearProjectError();
                                }
                            }

                            try
                            {
                                // The empty temp file is removed before the download, so only a
                                // completed download leaves a file at fi.FullName.
                                fi.Delete();
                            }
                            catch (Exception ex)
                            {
                                ProjectData.SetProjectError(ex);
                                ProjectData.ClearProjectError();
                            }

                            try
                            {
                                if (user.IsNotEmptyOrWhiteSpace() && pass.IsNotEmptyOrWhiteSpace())
                                {
                                    // Uses a 20-second timeout, with overwrite allowed.
                                    MyProject.Computer.Network.DownloadFile(new Uri(filepath), fi.FullName, user, pass, false, 20000, true);
                                }
                                else
                                {
                                    MyProject.Computer.Network.DownloadFile(new Uri(filepath), fi.FullName, CredentialCache.DefaultCredentials, false, 20000, true);
                                }
                            }
                            catch (Exception ex)
                            {
                                // A failed download is retried once with the same arguments. If
                                // the retry throws too, the outer catch shows the error and the
                                // method returns an empty string.
                                ProjectData.SetProjectError(ex);

                                if (user.IsNotEmptyOrWhiteSpace() && pass.IsNotEmptyOrWhiteSpace())
                                {
                                    MyProject.Computer.Network.DownloadFile(new Uri(filepath), fi.FullName, user, pass, false, 20000, true);
                                }
                                else
                                {
                                    MyProject.Computer.Network.DownloadFile(new Uri(filepath), fi.FullName, CredentialCache.DefaultCredentials, false, 20000, true);
                                }
                                ProjectData.ClearProjectError();
                            }

                            Task.Delay(500).Wait();

                            if (fi.Exists)
                            {
                                return fi.FullName;
                            }
                        }
                        catch (Exception ex)
                        {
                            ProjectData.SetProjectError(ex);
                            ex.Show();
                            ProjectData.ClearProjectError();
                        }
                    }
                    finally
                    {
                        // The wait form is closed on every path, including the early return of the
                        // downloaded file.
                        SplashScreenManager.CloseForm(false);
                    }

                    return string.Empty;
                }
            }
        }
    }
}
