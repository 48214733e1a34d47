/*
 * Resolves per-user folders for one API, writes plain-text log and error-log files there, and
 * switches debug logging on from marker files. The constructor stores the API name and product
 * choice, then builds all paths, reads the debug flags and prunes old transfer files, in that
 * order, because each later step reads the paths and the logging reads the flags. ApiName and both
 * debug flags are static, so the latest constructed instance sets them for every instance and for
 * the message box titles in Extensions.
 */
using Microsoft.VisualBasic;
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Linq;

namespace Elledex.Common.Extensions
{
    public class CommonExtensions
    {
        #region Constants and Enumerations

        /// <summary>
        /// Shared by all instances; it starts as "unknown" through the static constructor, so an
        /// instance built with a blank name still gets a folder name.
        /// </summary>
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        static string _ApiName;

        public static string ApiName
        {
            get { return _ApiName; }
            set { _ApiName = value; }
        }

        /// <summary>
        /// While true, AddLog writes entries; otherwise AddLog calls are dropped and only error
        /// entries reach disk.
        /// </summary>
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        static bool _DebugModus;

        public static bool DebugModus
        {
            get { return _DebugModus; }
            set { _DebugModus = value; }
        }

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        static bool _FullDebugModus;

        public static bool FullDebugModus
        {
            get { return _FullDebugModus; }
            set { _FullDebugModus = value; }
        }

        const string ConstDebugFile = "Debug";
        const string ConstUserConfigFile = "UserConfig.xml";
        /// <summary>
        /// Product-dependent names chosen in the constructor; GetPaths and the debug checks read
        /// them, so they must be set before those run.
        /// </summary>
        string elledexProduktName, elledexProduktNameKurz, allExtensionsFolderName, extensionFolderName;

        const string ConstLogFile = "LogFile", ConstErrorLogFile = "ErrorLogFile";
        /// <summary>
        /// Absolute paths filled by GetPaths; the transfer folders are created on disk at that
        /// time, the log files only on the first write.
        /// </summary>
        string pathTransFolderExtensionResponse, pathTransFolderExtension, pathLogFile, pathErrorLogFile;

        public string TransFolderExtensionResponse
        {
            get
            {
                return this.pathTransFolderExtensionResponse;
            }
        }

        public string TransFolderExtension
        {
            get
            {
                return this.pathTransFolderExtension;
            }
        }

        public string LogFile
        {
            get
            {
                return this.pathLogFile;
            }
        }

        public string ErrorLogFile
        {
            get
            {
                return this.pathErrorLogFile;
            }
        }

        #endregion

        #region Constructors

        static CommonExtensions()
        {
            CommonExtensions.ApiName = "unknown";
        }

        /// <summary>
        /// ApiName is replaced only when apiName passes IsNotEmptyOrWhiteSpace; otherwise the value
        /// from the static constructor or an earlier instance stays. assemblyVersion is not used
        /// here.
        /// </summary>
        public CommonExtensions(string apiName, elledexProdukt elledexProdukt = elledexProdukt.OutlookElledex, string assemblyVersion = "")
        {
            if (apiName.IsNotEmptyOrWhiteSpace())
                CommonExtensions.ApiName = apiName;

            // Any product value other than ElledexPhone takes the else branch, so the default
            // argument gets the second set of folder names.
            if (elledexProdukt == elledexProdukt.ElledexPhone)
            {
                this.elledexProduktName = "Elledex Phone";
                this.elledexProduktNameKurz = "IP";
                this.allExtensionsFolderName = "AddIns";
                this.extensionFolderName = "AddIn";
            }
            else
            {
                this.elledexProduktName = "Outlook Elledex";
                this.elledexProduktNameKurz = "OI";
                this.allExtensionsFolderName = "API";
                this.extensionFolderName = "API";
            }

            // GetPaths must come first because the logging inside the debug checks and the cleanup
            // read its paths; SetDebugModus runs before SetFullDebugModus so that the latter's
            // AddLog calls can reach the log.
            this.GetPaths();
            this.SetDebugModus();
            this.SetFullDebugModus();
            this.CleanUpLocalFiles();
        }

        #endregion

        #region Helper Methods

        /// <summary>
        /// Deletes files last written more than seven days ago from both transfer folders, keeping
        /// any file named API.xml. Any exception, such as a locked file, ends the whole cleanup
        /// silently, so the remaining old files stay until the next instance is built.
        /// </summary>
        private void CleanUpLocalFiles()
        {
            try
            {
                var info = new DirectoryInfo(this.pathTransFolderExtensionResponse);
                var fileList = info.GetFiles().Where(fi => ((DateTime.Now - fi.LastWriteTime).TotalDays > 7) && fi.Name != "API.xml");
                foreach (var file in fileList)
                    File.Delete(file.FullName);

                info = new DirectoryInfo(this.pathTransFolderExtension);
                fileList = info.GetFiles().Where(fi => ((DateTime.Now - fi.LastWriteTime).TotalDays > 7) && fi.Name != "API.xml");
                foreach (var file in fileList)
                    File.Delete(file.FullName);
            }
            catch { }
        }

        /// <summary>
        /// Example: with ApiName "Mail" and the phone product, the log is
        /// &lt;base&gt;\AddIns\Mail\LogFile.txt, the response folder
        /// &lt;base&gt;\API\Mail\MailAddIn and the other transfer folder
        /// &lt;base&gt;\API\Mail\MailIP; each GetLocalPath call also creates its folder.
        /// </summary>
        void GetPaths()
        {
            string localApiPath = GetLocalPath($@"{this.allExtensionsFolderName}\{CommonExtensions.ApiName}");
            this.pathLogFile = $@"{localApiPath}\{CommonExtensions.ConstLogFile}.txt";
            this.pathErrorLogFile = $@"{localApiPath}\{CommonExtensions.ConstErrorLogFile}.txt";

            // For ApiName "eAkte" error entries go into the same LogFile.txt as normal entries.
            if (CommonExtensions.ApiName == "eAkte")
                this.pathErrorLogFile = this.pathLogFile;

            this.pathTransFolderExtensionResponse = GetLocalPath($@"API\{ApiName}\{ApiName}{this.extensionFolderName}");
            this.pathTransFolderExtension = GetLocalPath($@"API\{ApiName}\{ApiName}{this.elledexProduktNameKurz}");
        }

        /// <summary>
        /// Returns the Roaming folder "Pelnenix Software\&lt;product&gt;" unless the Local AppData
        /// product folder holds at least two file names containing "config.xml" or "masterdata". In
        /// that case the Local folder is used. The folder is always created, so callers can write
        /// to it at once.
        /// </summary>
        public string GetLocalPath(string folder = "")
        {
            return GetLocalPath(this.elledexProduktName, folder);
        }

        /// <summary>
        /// Each full path is lowercased before matching, so "UserConfig.xml" counts for
        /// "config.xml"; the loop stops at the second hit. Example: UserConfig.xml and
        /// MasterData.db present gives the Local folder, only one of them gives the Roaming folder.
        /// folder is written with backslashes and converted to the platform separator.
        /// </summary>
        internal static string GetLocalPath(string elledexProduktName, string folder)
        {
            string path = string.Empty;
            string localApplicationDataPath = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), elledexProduktName);
            path = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Pelnenix Software", elledexProduktName);

            if (Directory.Exists(localApplicationDataPath))
            {
                int fileCnt = 0;
                foreach (var file in Directory.EnumerateFiles(localApplicationDataPath))
                {
                    if (file.ToLower().Contains("config.xml") || file.ToLower().Contains("masterdata"))
                    {
                        fileCnt += 1;
                        if (fileCnt > 1) break;
                    }
                }
                if (fileCnt > 1)
                    path = localApplicationDataPath;
            }

            if (folder != "")
                path = Path.Combine(path, folder.Replace('\\', Path.DirectorySeparatorChar));

            // CreateDirectory does not fail when the folder already exists, so every lookup may
            // call it.
            Directory.CreateDirectory(path);
            return path;
        }

        private void SetDebugModus()
        {
            try
            {
                // Removing spaces turns the display name into the enum member name, e.g. "Elledex
                // Phone" becomes "ElledexPhone", which selects this branch.
                if (this.elledexProduktName.Replace(" ", "") == Enum.GetName(typeof(elledexProdukt), elledexProdukt.ElledexPhone))
                {
                    // Debug mode is on whenever a file named Debug, without extension, exists in
                    // the product base folder; its content is not read.
                    if (File.Exists(Path.Combine(GetLocalPath(), ConstDebugFile)))
                    {
                        CommonExtensions.DebugModus = true;
                        this.AddLog("DebugModus gesetzt " + CommonExtensions.DebugModus);
                    }

                }
                else if (this.elledexProduktName.Replace(" ", "") == Enum.GetName(typeof(elledexProdukt), elledexProdukt.OutlookElledex))
                {
                    // Here debug mode needs UserConfig.xml in the base folder whose text contains
                    // "<DebugLogging>true<"; this is a plain substring test, so other casing or
                    // whitespace inside the tag does not match.
                    string userConfigFile = Path.Combine(GetLocalPath(), ConstUserConfigFile);
                    if (File.Exists(userConfigFile))
                    {
                        string inhaltUserConfig = File.ReadAllText(userConfigFile);
                        if (inhaltUserConfig.IfEmpty("").Contains("<DebugLogging>true<"))
                        {
                            CommonExtensions.DebugModus = true;
                            this.AddLog("DebugModus gesetzt " + CommonExtensions.DebugModus);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // Read failures go to the error log, which is written whether or not debug mode is
                // on.
                AddErrorLog(ex);
            }
        }

        private void SetFullDebugModus()
        {
            try
            {
                if (this.elledexProduktName.Replace(" ", "") == Enum.GetName(typeof(elledexProdukt), elledexProdukt.OutlookElledex))
                {
                    // Either FullDebugLog or FullDebugLog.txt in <base>\API\<ApiName> turns the
                    // flag on; each check has its own try, so a failure on the first name still
                    // lets the second be checked. The log line is only written if DebugModus is
                    // already true.
                    string fullDebugFile = Path.Combine(GetLocalPath($@"API\{ApiName}"), "FullDebugLog");
                    try
                    {
                        if (File.Exists(fullDebugFile))
                        {
                            CommonExtensions.FullDebugModus = true;
                            this.AddLog("FullDebugModus gesetzt " + CommonExtensions.DebugModus);
                        }
                    }
                    catch { }

                    fullDebugFile = Path.Combine(GetLocalPath($@"API\{ApiName}"), "FullDebugLog.txt");
                    try
                    {
                        if (File.Exists(fullDebugFile))
                        {
                            CommonExtensions.FullDebugModus = true;
                            this.AddLog("FullDebugModus gesetzt " + CommonExtensions.DebugModus);
                        }
                    }
                    catch { }
                }
            }
            catch (Exception ex)
            {
                AddErrorLog(ex);
            }
        }

        public void ControlDebugFileLength(string file)
        {
            List<string> _Inhalt = new List<string>();

            var len = 1000;
            if (CommonExtensions.ApiName == "eAkte")
                len = 100000;

            if (File.Exists(file))
            {
                string[] lines = File.ReadAllLines(file);
                if (lines.Count() > len)
                {
                    string[] newlines = lines.Skip(lines.Count() - len).Take(len).ToArray();
                    File.WriteAllLines(file, newlines);
                }
            }
        }

        /// <summary>
        /// Each entry starts with three line breaks and a header of local time, user and machine
        /// name, followed by the text and, when given, the exception's full ToString and its inner
        /// exception's message. After appending, the file is trimmed by ControlDebugFileLength.
        /// </summary>
        private void WriteLog(bool isErrorLog, string text, Exception exc = null)
        {
            string file = this.pathLogFile;
            try
            {
                if (isErrorLog)
                    file = this.pathErrorLogFile;

                string logtext = string.Format("{3}{3}{3}{0} ({1} @ {2} ):-------------------------------------------------",
                    DateTime.Now.ToString(), Environment.UserName, Environment.MachineName, Environment.NewLine);

                if (!string.IsNullOrWhiteSpace(text))
                    logtext += Environment.NewLine + text;

                if (exc != null)
                {
                    if (!string.IsNullOrWhiteSpace(exc.ToString()))
                        logtext += Environment.NewLine + Environment.NewLine + exc.ToString();
                    if (exc.InnerException != null)
                        if (!string.IsNullOrWhiteSpace(exc.InnerException.Message))
                            logtext += Environment.NewLine + "InnerExceptionMessage: " + exc.InnerException.Message;
                }
                File.AppendAllText(file, logtext);

                this.ControlDebugFileLength(file);
            }
            catch (Exception ex)
            {
                // A failed error-log write is reported once to the normal log, even when
                // DebugModus is off; a failure there is swallowed, and the call with isErrorLog
                // false cannot recurse further.
                try
                {
                    if (isErrorLog)
                        WriteLog(false, "Fehler beim LogFile schreiben", ex);
                }
                catch
                {
                }
            }
        }

        public void AddLog(string text, Exception exc = null)
        {
            if (CommonExtensions.DebugModus)
                WriteLog(false, text, exc);
        }

        /// <summary>
        /// Error entries are written regardless of DebugModus.
        /// </summary>
        public void AddErrorLog(string text, Exception exc = null)
        {
            WriteLog(true, text, exc);
        }

        public void AddErrorLog(Exception exc)
        {
            WriteLog(true, "", exc);
        }

        #endregion

        /// <summary>
        /// With spaces removed from elledexProduktName, the member names must match it for
        /// SetDebugModus and SetFullDebugModus to pick a branch.
        /// </summary>
        public enum elledexProdukt : int
        {
            OutlookElledex,
            ElledexPhone
        }
    }
}
