/*
 * Serves file-based requests for Microsoft Graph operations. A FileSystemWatcher on
 * Common.TransFolderExtension hands each new request file to CheckFile, which picks a branch by
 * the file-name prefix, reads the request line by line, awaits a GraphWorker or FileList call and
 * writes a response file whose first line is "OK" or a message starting with "Error" or
 * "ErrorFile". The constructor either hands the form to DownloadConfigFolder, when the registry
 * path starts with "https", or calls Start. Start initializes Common, then the watcher, then a
 * 5-second timer that exits once no process named "Elledex.Application" runs in the current
 * session. A static block flag makes a request wait up to about five seconds while another one is
 * still being handled.
 */
using System;
using System.IO;
using System.Windows.Forms;
using Elledex.Transfer;
using System.Threading;
using System.Text.RegularExpressions;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using System.Diagnostics;
using PGK.Extensions;
using Elledex.Common.Extensions;
using Elledex.API.MSGraph.FileLists;

namespace Elledex.API.MSGraph
{
    /// <summary>
    /// Microsoft graph
    /// </summary>
    public partial class frmMain : Form
    {
        #region Variables
        /// <summary>
        /// Property names looked up in the item properties of a parsed upload request to find its
        /// destination and source path.
        /// </summary>
        public const string DestFilename = "DestFilename";
        public const string SourceFilename = "SourceFilename";

        /// <summary>
        /// Static timer that drives OnTimerEvent. It is created and started in Start once the
        /// watcher is running.
        /// </summary>
        static System.Windows.Forms.Timer timerOIrunning;
        /// <summary>
        /// Watcher whose Created events feed CheckFile. It is set up in InitializeFSW and stays
        /// alive as long as the form holds this reference.
        /// </summary>
        private FileSystemWatcher fileSystemWatcher;
        #endregion

        // Constructor
        public frmMain()
        {
            // Initialize
            InitializeComponent();

            // Set APIengine for calls
            Common.MainForm = this;

            // Bei OnlinePfad: ConfigFolder von Server laden
            if (GraphWorkerFirstInitOnlineMode.GetOIConfigPathFromRegistry().ToLower().StartsWith("https"))
            {
                // The registry path is lowercased, so "HTTPS" also matches. In this branch the
                // constructor does not call Start itself. The form is handed to
                // DownloadConfigFolder, so whether and when Start runs depends on that call.
                GraphWorkerFirstInitOnlineMode.DownloadConfigFolder(this);
            }
            else
            {
                // Any configuration path not starting with "https" counts as reachable without a
                // download, so startup goes on at once.
                Start();
            }
        }

        /// <summary>
        /// Start
        /// </summary>
        public void Start()
        {
            // The outer try catches and swallows whatever escapes the inner blocks, including
            // failures while creating the timer. Start therefore never throws back into the
            // constructor.
            try
            {
                try
                {
                    // A false result from InitializeCommon is fatal. Application.Exit only asks
                    // the message loops to close, while Environment.Exit ends the process at once,
                    // so nothing after this point runs.
                    if (!Common.InitializeCommon())
                    {
                        Application.Exit();
                        Environment.Exit(Environment.ExitCode);
                        return;
                    }
                }
                catch (Exception ex)
                {
                    // Logging is wrapped in its own try because Common may be only partly
                    // initialised when InitializeCommon throws. A failing log call must not stop
                    // the exit that follows.
                    try
                    {
                        Common.AddErrorLog(ex);
                    }
                    catch (Exception)
                    {
                    }
                    Application.Exit();
                    Environment.Exit(Environment.ExitCode);
                    return;
                }

                try
                {
                    // Without the watcher no request file would ever be picked up, so a failure
                    // here ends the process just like a failed Common initialisation.
                    InitializeFSW();
                }
                catch (Exception ex)
                {
                    Common.AddErrorLog(ex);
                    Application.Exit();
                    Environment.Exit(Environment.ExitCode);
                    return;
                }

                // Timer starten
                timerOIrunning = new System.Windows.Forms.Timer();
                // 5000 ms, so the check for the host process runs every five seconds on the UI
                // thread, since this is a Windows Forms timer.
                timerOIrunning.Interval = 5000;
                timerOIrunning.Enabled = true;
                timerOIrunning.Tick += OnTimerEvent;
                timerOIrunning.Start();
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// Aktiv -> Beenden bei Beendigung von Outlook Elledex
        /// </summary>
        void OnTimerEvent(Object sender, EventArgs e)
        {
            // Errors from the process lookup are swallowed, so a failed check never reaches the UI
            // thread as an unhandled exception and the next tick simply tries again.
            try
            {
                // On the two listed machine names the check returns early, so the process keeps
                // running without the host process.
                if (Environment.MachineName == "DEV-PC1" || Environment.MachineName == "DEV-PC2") { return; }
                // Only host processes in the same Windows session count. A host running in another
                // user's session does not keep this instance alive. Disposing the found Process
                // releases only its handle; the host keeps running.
                using (Process prc = Process.GetProcessesByName("Elledex.Application").Where(p => p.SessionId == Process.GetCurrentProcess().SessionId).FirstOrDefault())
                {
                    // No matching host process in this session, so the application is shut down.
                    if (prc == null)
                    {
                        Application.Exit();
                        Thread.CurrentThread.Abort();
                    }
                }
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// Just in case of problems
        /// </summary>
        /// <param name="path"></param>
        /// <returns></returns>
        internal static string GenerateNewFileName(string path)
        {
            // Builds the next free-looking name by adding or raising a "(n)" counter before the
            // extension. Any exception returns the input unchanged, for example a path without "."
            // makes LastIndexOf return -1 and Substring(-1) throw.
            try
            {
                // Everything up to and including the last forward slash. With no "/" in the path,
                // LastIndexOf gives -1, the +1 makes it 0, and the prefix is empty. Backslashes
                // are not treated as separators.
                string pretext = path.Substring(0, path.LastIndexOf("/") + 1);
                // Extension including its dot, for example ".docx".
                string fileEnding = path.Substring(path.LastIndexOf("."));

                string filename = path.Substring(path.LastIndexOf("/") + 1);
                filename = filename.Substring(0, filename.LastIndexOf("."));

                // The greedy baseName takes everything before a "(digits)" group. Traced:
                // "a/report(2).docx" gives filename "report(2)", baseName "report", index 2,
                // result "a/report(3).docx". "a/report.docx" does not match and becomes
                // "a/report(1).docx".
                Match match = Regex.Match(filename, @"(?'baseName'.*)(\((?'index'\d+)\)){1}");

                if (match.Success)
                {
                    // A digit run too long for Int32 makes Convert.ToInt32 throw an
                    // OverflowException, which lands in the catch and returns the original path.
                    int currIndex = Convert.ToInt32(match.Groups["index"].Value);
                    string result = string.Format("{0}({1})", match.Groups["baseName"].Value, (currIndex + 1));

                    return pretext + result + fileEnding;
                }
                else
                {
                    return pretext + filename + "(1)" + fileEnding;
                }
            }
            catch (Exception)
            {
                return path;
            }
        }

        /// <summary>
        /// Initialize FileSystemWatcher
        /// </summary>
        private void InitializeFSW()
        {
            // Create Trans directory if not exists
            Directory.CreateDirectory(Common.TransFolderExtension);

            // Initialize
            fileSystemWatcher = new FileSystemWatcher();
            // Setting Path to a folder that does not exist throws, which is why the folder is
            // created first.
            fileSystemWatcher.Path = Common.TransFolderExtension;
            fileSystemWatcher.EnableRaisingEvents = true;
            // Only files directly in the transfer folder raise events. Requests placed in
            // subfolders are ignored.
            fileSystemWatcher.IncludeSubdirectories = false;

            // Add event
            fileSystemWatcher.Created += new FileSystemEventHandler(OnFswCreated);
            fileSystemWatcher.EnableRaisingEvents = true;
            fileSystemWatcher.IncludeSubdirectories = false;
            // The watched folder is logged, so the log shows which transfer folder this instance
            // serves.
            Common.AddLog($"FSW {Common.TransFolderExtension}");

            // Init. check for files
            CheckForNewTransferFiles(Common.TransFolderExtension);
        }

        /// <summary>
        /// Check for files
        /// </summary>
        private void CheckForNewTransferFiles(string path)
        {
            // A single try wraps the whole loop. An exception on one file is logged and the
            // remaining files of this scan are skipped.
            try
            {
                DateTime currentTime = DateTime.Now;
                // Only top-level files are listed, matching the watcher's non-recursive setting.
                string[] transfers = Directory.GetFiles(path);

                // Age limit in seconds for requests found at startup.
                int maxTimeDiff = 60;

                foreach (string filePath in transfers)
                {
                    FileInfo transInfo = new FileInfo(filePath);

                    // A file without "-" in its name is neither handled nor deleted and stays in
                    // the folder.
                    if (transInfo != null && transInfo.Name.Contains("-"))
                    {
                        DateTime creationTime = transInfo.CreationTime;
                        // Worked example: a request created 45 s before the scan is handled, since
                        // 45 <= 60. One created 90 s before is older than the limit.
                        if ((currentTime - creationTime).TotalSeconds <= maxTimeDiff)
                        {
                            // CheckFile is async void and runs synchronously until its first
                            // await. The loop therefore moves on only after the request has
                            // reached its Graph call or finished.
                            CheckFile(transInfo.FullName);
                        }
                        else
                        {
                            // Requests older than the limit are deleted without a response. In
                            // DebugModus they are left on disk.
                            if (!Common.DebugModus)
                            {
                                File.Delete(transInfo.FullName);
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                Common.AddErrorLog(ex);
            }
        }

        /// <summary>
        /// Format Exception Response for OI user (friendly message)
        /// </summary>
        public List<string> FormatExceptionResponse(Exception ex, string filepath = "", string filepathSP = "")
        {
            // The list always holds exactly one string. Callers can pass it to File.WriteAllLines
            // in place of the success lines, and the reader sees one message.
            List<string> formattedresponse = new List<string>();

            // "Error" or "ErrorFile" is glued straight onto the user text with no separator, so
            // the first characters of the response mark it as a failure.
            string responsePrefix = "Error";
            string exceptionMessage = ex.Message;
            string responseSuffix = Environment.NewLine + "Wenden Sie sich ggf. an Ihren Administrator.";

            // If the path contains "temp" in any case and a second path was given, the second path
            // supplies the file name. A path without any "." counts as no file, and the generic
            // texts below are used.
            if (filepath != "")
            {
                if (filepathSP != "" && filepath.ToLower().Contains("temp"))
                {
                    filepath = filepathSP;
                }
                if (!filepath.Contains("."))
                {
                    filepath = "";
                }
            }

            if (filepath != "")
            {
                // Backslashes become forward slashes, then one pass turns each "//" into "/".
                // Example: "C:\dir\a.docx" becomes "C:/dir/a.docx", and the shown name is
                // "a.docx".
                filepath = filepath.Replace("\\", "/");
                filepath = filepath.Replace("//", "/");

                string fileName = "";
                if (filepath.Contains("/"))
                {
                    fileName = filepath.Substring(filepath.LastIndexOf("/") + 1);
                }
                else
                {
                    fileName = filepath;
                }

                // "ErrorFile" is used even when the message is empty. In that case the response is
                // just "ErrorFile".
                responsePrefix = "ErrorFile";
                if (exceptionMessage != null && exceptionMessage != "")
                {
                    // Codes are matched as case-insensitive substrings, checked in this order, and
                    // the first match wins. Only notAllowed needs the exact text "code: " in front
                    // of it.
                    if (exceptionMessage.ToLower().Contains("code: notallowed"))
                    {
                        responsePrefix = responsePrefix + "Diese Aktion auf die Datei \"" + fileName + "\" ist nicht erlaubt." +
                        responseSuffix;
                        // Three line breaks separate the user text from the line that names the
                        // error code.
                        responsePrefix = responsePrefix + StringExtensions.Repeat(Environment.NewLine, 3) + "Fehlercode: notAllowed";
                    }
                    else if (exceptionMessage.ToLower().Contains("accessdenied"))
                    {
                        responsePrefix = responsePrefix + "Sie haben keine Berechtigung, auf die Datei \"" + fileName + "\" zuzugreifen." + responseSuffix;
                        responsePrefix = responsePrefix + StringExtensions.Repeat(Environment.NewLine, 3) + "Fehlercode: accessDenied";
                    }
                    else if (exceptionMessage.ToLower().Contains("invalidrequest"))
                    {
                        responsePrefix = responsePrefix + "Es gibt ein Problem mit der Datei \"" + fileName + "\"." + Environment.NewLine +
                                               "Bitte überprüfen Sie, ob diese Datei online verfügbar ist und ob Sie die Berechtigungen für den Dateizugriff haben." + responseSuffix;
                        responsePrefix = responsePrefix + StringExtensions.Repeat(Environment.NewLine, 3) + "Fehlercode: invalidRequest";
                    }
                    else if (exceptionMessage.ToLower().Contains("generalexception"))
                    {
                        responsePrefix = responsePrefix + "Es gibt ein Problem mit der Datei \"" + fileName + "\"." + Environment.NewLine +
                                               "Bitte überprüfen Sie Ihre Berechtigungen und Ihre Internetverbindung." + responseSuffix;
                        // The first 22 characters of the message are dropped and the trimmed
                        // remainder is shown two lines below the code.
                        responsePrefix = responsePrefix + StringExtensions.Repeat(Environment.NewLine, 3) + "Fehlercode: generalException" + Environment.NewLine + Environment.NewLine + exceptionMessage.Substring(22).Trim();
                    }
                    else
                    {
                        responsePrefix = responsePrefix + "Es gibt ein Problem mit der Datei \"" + fileName + "\"." + Environment.NewLine +
                                               "Bitte überprüfen Sie, ob diese Datei online verfügbar ist und ob Sie die Berechtigungen für den Dateizugriff haben." + responseSuffix;
                        // For an unknown code the raw exception message is shown after three line
                        // breaks, below the generic file text.
                        responsePrefix = responsePrefix + StringExtensions.Repeat(Environment.NewLine, 3) + exceptionMessage;
                    }
                }
            }
            else
            {
                // Without a usable file name, the same codes give texts that do not mention a
                // file.
                if (exceptionMessage != null && exceptionMessage != "")
                {

                    if (exceptionMessage.ToLower().Contains("code: notallowed"))
                    {
                        responsePrefix = responsePrefix + "Diese Aktion ist nicht erlaubt." +
                        responseSuffix;
                        responsePrefix = responsePrefix + StringExtensions.Repeat(Environment.NewLine, 3) + "Fehlercode: notAllowed";
                    }
                    else if (exceptionMessage.ToLower().Contains("accessdenied"))
                    {
                        responsePrefix = responsePrefix + "Sie haben keine Zugriffsberechtigungen." + Environment.NewLine +
                                           "Bitte überprüfen Sie Ihre Berechtigungen." + responseSuffix;
                        responsePrefix = responsePrefix + StringExtensions.Repeat(Environment.NewLine, 3) + "Fehlercode: accessDenied";
                    }
                    else if (exceptionMessage.ToLower().Contains("invalidrequest"))
                    {
                        responsePrefix = responsePrefix + "Ungültige Anfrage." + Environment.NewLine +
                                               "Es scheint ein Problem mit Ihrer Konfiguration vorzuliegen." + responseSuffix;
                        responsePrefix = responsePrefix + StringExtensions.Repeat(Environment.NewLine, 3) + "Fehlercode: invalidRequest";
                    }
                    else if (exceptionMessage.ToLower().Contains("generalexception"))
                    {
                        responsePrefix = responsePrefix + "Ungültige Anfrage." + Environment.NewLine +
                                               "Bitte überprüfen Sie Ihre Berechtigungen und Ihre Internetverbindung." + responseSuffix;
                        responsePrefix = responsePrefix + StringExtensions.Repeat(Environment.NewLine, 3) + "Fehlercode: generalException" + Environment.NewLine + Environment.NewLine + exceptionMessage.Substring(22).Trim();
                    }
                    else
                    {
                        // An unknown message is appended directly to "Error", without the advice
                        // suffix.
                        responsePrefix = responsePrefix + exceptionMessage;
                    }
                }
            }

            formattedresponse.Add(responsePrefix);

            return formattedresponse;
        }

        /// <summary>
        /// Callback function on FSW "Created" event
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        public void OnFswCreated(object sender, FileSystemEventArgs e)
        {
            // Watcher events arrive on thread-pool threads, so several CheckFile calls can
            // overlap. The half-second pause gives the writer of the request time to finish the
            // file before it is read.
            Thread.Sleep(500);
            CheckFile(e.FullPath);
        }

        /// <summary>
        /// Busy flag shared by all CheckFile calls. It is set while a request is handled and
        /// cleared in that call's finally block, which for this async method runs only after the
        /// awaited Graph call completes.
        /// </summary>
        static bool block = false;

        /// <summary>
        /// Check file type when change event occurs
        /// </summary>
        /// <param name="filePathTransFile"></param>
        private async void CheckFile(string filePathTransFile)
        {
            // Any exception not caught inside a branch, such as a request with too few lines, is
            // logged by the outer catch. No response file is written in that case.
            try
            {
                // Counts the 500 ms waits spent while another request holds the flag.
                int blockCounter = 0;

                if (block)
                {
                    // Waits at most 10 times 500 ms, about five seconds. After that the call goes
                    // ahead even if the flag is still set, so two requests can then run at once.
                    do
                    {
                        blockCounter++;
                        Thread.Sleep(500);
                    }
                    while (block && blockCounter < 10);
                }
                // A value of 10 means the whole wait was used up, and this is logged together with
                // the request path.
                if (blockCounter > 9) { Common.AddLog("blockCounter " + filePathTransFile + "  " + blockCounter.ToString()); }

                // The flag is set before the request is read and stays set until the finally block
                // runs, across the awaited Graph call.
                block = true;
                Common.AddLog($"Check File {filePathTransFile}");


                FileInfo transFile = new FileInfo(filePathTransFile);

                // One token source per request. Its token is passed to each Graph call in the
                // branches below, and the source is disposed when CheckFile ends.
                using var cts = new CancellationTokenSource();
                CancellationToken cancellationToken = cts.Token;

                // Branches are tested with StartsWith in this order, so order matters:
                // "APIDropLinkTEMPID" must come before "APIDropLink", and "APIFileListExist"
                // before "APIFileList". A name matching no prefix gets no response. Only the
                // shutdown branch deletes its request file.
                if (transFile.Name.StartsWith("APICheckIfAPIDrive"))     // ApiDrive 
                {
                    var filelines = File.ReadAllLines(filePathTransFile);
                    var responseFileName = filelines[2].Substring("ResponseFilePath:".Length);
                    var CheckIfinRootFolder = Convert.ToBoolean(filelines[1].Substring("CheckIfinRootFolder:".Length));
                    var sourceFile = filelines[0];

                    // The default answer names the path and lists every configured root. It is
                    // replaced by "OK" on the first root that matches.
                    string response = "Keine Konfiguration für den Pfad " + sourceFile + " gefunden.";
                    response += System.Environment.NewLine + System.Environment.NewLine + "Vorhandene Rootpfade:";

                    // Both the requested path and each root are lowercased and passed through
                    // ReplaceToOneForwardSlash, so the comparison ignores case.
                    var destPathwithForwardslashesim = Common.ReplaceToOneForwardSlash(sourceFile.ToLower());

                    foreach (var SharepointSite in Common.SharepointSiteList)
                    {
                        response += System.Environment.NewLine + "   - " + SharepointSite.Root;
                        var destPathCloudwithForwardSlashes = Common.ReplaceToOneForwardSlash(SharepointSite.Root.ToLower());

                        if (destPathCloudwithForwardSlashes.EndsWith("/"))
                            destPathCloudwithForwardSlashes = destPathCloudwithForwardSlashes.Substring(0, (destPathCloudwithForwardSlashes.Length - 1));

                        if (destPathwithForwardslashesim.StartsWith(destPathCloudwithForwardSlashes))
                        {
                            response = "OK";
                            break;
                        }

                        // 1 Verzeichnis höher?
                        if (CheckIfinRootFolder && destPathCloudwithForwardSlashes.Contains("/"))
                        {
                            if (destPathwithForwardslashesim.StartsWith(destPathCloudwithForwardSlashes.Substring(0, destPathCloudwithForwardSlashes.LastIndexOf("/"))))
                            {
                                response = "OK";
                                break;
                            }
                        }
                    }
                    // The answer is written as plain text: either "OK" or the message listing the
                    // roots.
                    File.WriteAllText(responseFileName, response);
                }
                else if (transFile.Name.StartsWith("APICreateLink")) // CreateLink
                {
                    var filelines = File.ReadAllLines(filePathTransFile);
                    var filePath = filelines[0];
                    var permissionType = filelines[1];
                    var createLinkForEveryone = Convert.ToBoolean(filelines[2]);
                    var ResponseFolderPath = filelines[4].Substring("ResponseFilePath:".Length);
                    List<string> formattedresponse = new List<string>();
                    try
                    {
                        // Fire-and-forget timer: after Common.Timeout it calls CloseLogins,
                        // whether or not the Graph call has finished. The task is discarded, so
                        // its outcome is never observed. Every Graph branch below starts the same
                        // timer.
                        _ = Task.Run(() =>
                        {
                            Thread.Sleep(Common.Timeout);
                        }).ContinueWith(_ => { FormInvokeExtensions.CloseLogins(); });

                        // After this await the method continues once the call completes. The block
                        // flag stays set the whole time.
                        var linkuri = await GraphWorker.CreatePermission(filePath, permissionType, createLinkForEveryone, cancellationToken);
                        // Success layout: "OK", then the link returned by CreatePermission.
                        formattedresponse.Add("OK");
                        formattedresponse.Add(linkuri);
                    }
                    catch (Exception ex)
                    {
                        Common.AddErrorLog(ex);
                        // On failure the whole list is replaced by a single Error line, so no "OK"
                        // line remains.
                        formattedresponse = FormatExceptionResponse(ex, filePath);
                    }

                    // The response file is written for success and failure alike, so the requester
                    // always gets an answer once parsing has succeeded.
                    File.WriteAllLines(ResponseFolderPath, formattedresponse);

                    // On one listed machine name, a copy of the response is also written to a
                    // fixed path. Any error there is ignored.
                    try { if (Environment.MachineName == "DEV-PC1") { File.WriteAllLines("D:\\Dokumente\\testfiles\\graph api test files\\resp.txt", formattedresponse); } } catch (Exception ex) { }
                }
                else if (transFile.Name.StartsWith("APIGetPermissions")) // GetPermissions
                {
                    var filelines = File.ReadAllLines(filePathTransFile);
                    var ResponseFolderPath = filelines[1].Substring("ResponseFilePath:".Length);
                    var filePath = filelines[0];
                    List<string> formattedresponse = new List<string>();
                    try
                    {
                        _ = Task.Run(() =>
                        {
                            Thread.Sleep(Common.Timeout);
                        }).ContinueWith(_ => { FormInvokeExtensions.CloseLogins(); });

                        var permissions = await GraphWorker.GetPermissions(filePath, cancellationToken);
                        formattedresponse.Add("OK");
                        formattedresponse.AddRange(permissions);
                    }
                    catch (Exception ex)
                    {
                        Common.AddErrorLog(ex);
                        formattedresponse = FormatExceptionResponse(ex, filePath);
                    }

                    File.WriteAllLines(ResponseFolderPath, formattedresponse);

                    try { if (Environment.MachineName == "DEV-PC1") { File.WriteAllLines("D:\\Dokumente\\testfiles\\graph api test files\\resp.txt", formattedresponse); } } catch (Exception ex) { }
                }
                else if (transFile.Name.StartsWith("APIDropLinkTEMPID")) // Drop Link with PermissionId
                {
                    var filelines = File.ReadAllLines(filePathTransFile);
                    var ResponseFolderPath = filelines[3].Substring("ResponseFilePath:".Length);

                    var filePath = filelines[0];
                    var driveItemId = filelines[1];
                    var PermissionId = filelines[2];
                    List<string> formattedresponse = new List<string>();
                    try
                    {
                        _ = Task.Run(() =>
                        {
                            Thread.Sleep(Common.Timeout);
                        }).ContinueWith(_ => { FormInvokeExtensions.CloseLogins(); });

                        await GraphWorker.DeletePermissionById(filePath, driveItemId, PermissionId, cancellationToken);
                        formattedresponse.Add("OK");
                    }
                    catch (Exception ex)
                    {
                        Common.AddErrorLog(ex);
                        formattedresponse = FormatExceptionResponse(ex, filePath);
                    }

                    File.WriteAllLines(ResponseFolderPath, formattedresponse);

                    try { if (Environment.MachineName == "DEV-PC1") { File.WriteAllLines("D:\\Dokumente\\testfiles\\graph api test files\\resp.txt", formattedresponse); } } catch (Exception ex) { }
                }
                else if (transFile.Name.StartsWith("APIDropLink")) // Drop Link
                {
                    var filelines = File.ReadAllLines(filePathTransFile);
                    var ResponseFolderPath = filelines[3].Substring("ResponseFilePath:".Length);

                    var filePath = filelines[0];
                    var permissionType = filelines[1];
                    var deleteLinkForEveryone = filelines[2];
                    List<string> formattedresponse = new List<string>();
                    try
                    {
                        _ = Task.Run(() =>
                        {
                            Thread.Sleep(Common.Timeout);
                        }).ContinueWith(_ => { FormInvokeExtensions.CloseLogins(); });

                        await GraphWorker.DeletePermission(filePath, permissionType, deleteLinkForEveryone, cancellationToken);
                        formattedresponse.Add("OK");
                    }
                    catch (Exception ex)
                    {
                        Common.AddErrorLog(ex);
                        formattedresponse = FormatExceptionResponse(ex, filePath);
                    }

                    File.WriteAllLines(ResponseFolderPath, formattedresponse);

                    try { if (Environment.MachineName == "DEV-PC1") { File.WriteAllLines("D:\\Dokumente\\testfiles\\graph api test files\\resp.txt", formattedresponse); } } catch (Exception ex) { }
                }
                else if (transFile.Name.StartsWith("APISearch"))           // Search
                {
                    var filelines = File.ReadAllLines(filePathTransFile);

                    var fileNamePart = filelines[0].Substring("OITaskID:".Length); //[DEFECT 3150] //Suchen nach mehreren Dateinamen mit ";" trennen
                    var searchAllSitesData = filelines[1];

                    var filePath = filelines[4].Substring("ResponseFilePath:".Length);
                    var fullResults = Convert.ToBoolean(filelines[5].Substring("FullResults:".Length));

                    List<string> srFilesList = new List<string>();
                    try
                    {
                        // Filter auf leere Strings ""
                        fileNamePart = fileNamePart.Trim();

                        // "*" leaves the name list empty. Otherwise the text is split on ";".
                        // Traced: " ;a.docx; ;b; " is trimmed, one leading and one trailing ";"
                        // are cut, giving "a.docx; ;b", which splits and trims to ["a.docx", "b"]
                        // because blank entries are skipped.
                        if (fileNamePart != "*")
                        {
                            if (fileNamePart.EndsWith(";")) fileNamePart = fileNamePart.Substring(0, fileNamePart.Length - 1);
                            if (fileNamePart.StartsWith(";")) fileNamePart = fileNamePart.Substring(1);

                            var fileNamePartList = fileNamePart.Split(';');
                            for (int i = 0; i < fileNamePartList.Length; i++)
                            {
                                var fileNamePartListPart = string.Empty;
                                fileNamePartListPart = fileNamePartList[i].Trim();

                                if (fileNamePartListPart != String.Empty)
                                    srFilesList.Add(fileNamePartListPart);
                            }
                        }
                    }
                    catch (Exception ex)
                    {
                        // A parsing error is only logged. The search still runs with whatever
                        // names were collected before the error.
                        Common.AddErrorLog(ex);
                    }

                    List<string> formattedresponse = new List<string>();
                    try
                    {
                        bool useOIImplementation = false;
                        // Names starting with "APISearchOLD" also start with "APISearch", so they
                        // reach this branch and only switch the implementation flag.
                        if (transFile.Name.StartsWith("APISearchOLD"))
                        {
                            useOIImplementation = true;
                        }

                        _ = Task.Run(() =>
                        {
                            Thread.Sleep(Common.Timeout);
                        }).ContinueWith(_ => { FormInvokeExtensions.CloseLogins(); });

                        var getLink = await GraphWorker.Search(searchAllSitesData, srFilesList, fullResults, useOIImplementation, cancellationToken);
                        formattedresponse.Add("OK");
                        formattedresponse.AddRange(getLink);
                    }
                    catch (Exception ex)
                    {
                        Common.AddErrorLog(ex);
                        // No path is passed, so search errors always use the generic texts without
                        // a file name.
                        formattedresponse = FormatExceptionResponse(ex);
                    }

                    File.WriteAllLines(filePath, formattedresponse);

                    try { if (Environment.MachineName == "DEV-PC1") { File.WriteAllLines("D:\\Dokumente\\testfiles\\graph api test files\\resp.txt", formattedresponse); } } catch (Exception ex) { }
                }
                else if (transFile.Name.StartsWith("APIListFiles"))        // List all files
                {
                    var filelines = File.ReadAllLines(filePathTransFile);
                    var rootSite = filelines[0];
                    var folderPath = filelines[1];
                    var filePath = filelines[2].Substring("ResponseFilePath:".Length);

                    List<string> formattedresponse = new List<string>();
                    try
                    {

                        _ = Task.Run(() =>
                        {
                            Thread.Sleep(Common.Timeout);
                        }).ContinueWith(_ => { FormInvokeExtensions.CloseLogins(); });

                        var srFileLinks = await GraphWorker.ListAllFiles(rootSite, folderPath, cancellationToken);
                        formattedresponse.Add("OK");
                        formattedresponse.AddRange(srFileLinks);
                    }
                    catch (Exception ex)
                    {
                        // On failure the number of entries already in GraphWorker.srFilesListAll
                        // is logged with the exception, to show how far the listing got. A failure
                        // while reading that count leaves it empty.
                        var countstring = "";
                        try { countstring = GraphWorker.srFilesListAll.Count.ToString(); } catch (Exception) { }
                        Common.AddErrorLog("Files processed: " + countstring + ex);
                        formattedresponse = FormatExceptionResponse(ex);
                    }

                    File.WriteAllLines(filePath, formattedresponse);

                    try { if (Environment.MachineName == "DEV-PC1") { File.WriteAllLines("D:\\Dokumente\\testfiles\\graph api test files\\resp.txt", formattedresponse); } } catch (Exception ex) { }
                }
                else if (transFile.Name.StartsWith("APIFileExist"))           // File exists
                {
                    var filelines = File.ReadAllLines(filePathTransFile);
                    var path = filelines[0];
                    var filePath = filelines[1].Substring("ResponseFilePath:".Length);

                    List<string> formattedresponse = new List<string>();
                    try
                    {
                        _ = Task.Run(() =>
                        {
                            Thread.Sleep(Common.Timeout);
                        }).ContinueWith(_ => { FormInvokeExtensions.CloseLogins(); });

                        var exists = await GraphWorker.FileExistsCheckAsync(path, cancellationToken);
                        formattedresponse.Add("OK");
                        formattedresponse.Add(exists.ToString());
                    }
                    catch (Exception ex)
                    {
                        Common.AddErrorLog(ex);
                        formattedresponse = FormatExceptionResponse(ex);
                    }

                    File.WriteAllLines(filePath, formattedresponse);
                }
                else if (transFile.Name.StartsWith("APIFileListExist"))           // Check if Filelist exists
                {
                    var filelines = File.ReadAllLines(filePathTransFile);

                    var filepath = filelines[0].Substring("ResponseFilePath:".Length);

                    List<string> filepathlist = new List<string>();

                    for (int i = 1; i < filelines.Length; i++)
                    {
                        filepathlist.Add(filelines[i]);
                    }

                    List<string> formattedresponse = new List<string>();
                    try
                    {
                        _ = Task.Run(() =>
                        {
                            Thread.Sleep(Common.Timeout);
                        }).ContinueWith(_ => { FormInvokeExtensions.CloseLogins(); });

                        var existing = await GraphWorker.FileListExistCheckAsync(filepathlist, cancellationToken);
                        formattedresponse.Add("OK");
                        formattedresponse.AddRange(existing);
                    }
                    catch (Exception ex)
                    {
                        Common.AddErrorLog(ex);
                        formattedresponse = FormatExceptionResponse(ex);
                    }

                    File.WriteAllLines(filepath, formattedresponse);
                }
                else if (transFile.Name.StartsWith("APIDelete")) //delete
                {
                    var filelines = File.ReadAllLines(filePathTransFile);
                    var filePath = filelines[0];
                    bool deleteFromRecycleBin = false;
                    var ResponseFolderPath = filelines[2].Substring("ResponseFilePath:".Length);
                    try { deleteFromRecycleBin = Convert.ToBoolean(filelines[1]); } catch (Exception ex) { }
                    List<string> formattedresponse = new List<string>();
                    try
                    {
                        _ = Task.Run(() =>
                        {
                            Thread.Sleep(Common.Timeout);
                        }).ContinueWith(_ => { FormInvokeExtensions.CloseLogins(); });

                        await GraphWorker.DeleteAsync(filePath, cancellationToken, deleteFromRecycleBin);
                        formattedresponse.Add("OK");
                    }
                    catch (Exception ex)
                    {
                        Common.AddErrorLog(ex);
                        formattedresponse = FormatExceptionResponse(ex, filePath);
                    }

                    File.WriteAllLines(ResponseFolderPath, formattedresponse);
                }
                else if (transFile.Name.StartsWith("APITopmost")) //Nur für Debug Zwecke
                {
                    // Raises the form above other windows for one second. Invoke is used because
                    // this code may run on a watcher thread. The result goes to a fixed file, not
                    // to a response path.
                    try
                    {
                        System.Threading.Thread.Sleep(2000);
                        this.Invoke(new Action(() => { this.TopMost = true; }));
                        System.Threading.Thread.Sleep(1000);
                        this.Invoke(new Action(() => { this.TopMost = false; }));
                        File.WriteAllText("C:\\Users\\devuser\\AppData\\Roaming\\Sample Vendor\\Outlook Elledex\\API\\MSGraph\\MSGraphAPI\\topmost.txt", "ok");
                    }
                    catch (Exception ex)
                    {
                        File.WriteAllText("C:\\Users\\devuser\\AppData\\Roaming\\Sample Vendor\\Outlook Elledex\\API\\MSGraph\\MSGraphAPI\\topmost.txt", ex.Message);
                    }
                }
                else if (transFile.Name.StartsWith("APIDownload"))      //download
                {
                    var filelines = File.ReadAllLines(filePathTransFile);
                    var ResponseFolderPath = filelines[0];
                    var filePath = filelines[1];
                    var responseFilePath = filelines[2].Substring("ResponseFilePath:".Length);
                    bool downloadIToneDriveDir = true;
                    try { downloadIToneDriveDir = Convert.ToBoolean(filelines[3]); } catch (Exception ex) { }

                    List<string> formattedresponse = new List<string>();
                    string fileNamefilePath = string.Empty;
                    try
                    {
                        _ = Task.Run(() =>
                        {
                            Thread.Sleep(Common.Timeout);
                        }).ContinueWith(_ => { FormInvokeExtensions.CloseLogins(); });

                        fileNamefilePath = await GraphWorker.DownloadAsync(ResponseFolderPath, filePath, cancellationToken, downloadIToneDriveDir);

                        formattedresponse.Add("OK");
                        // A result of "isFolder" gives a response of only "OK". Any other result
                        // is written as the second line.
                        if (fileNamefilePath != "isFolder")
                        {
                            formattedresponse.Add(fileNamefilePath);
                        }                        
                    }
                    catch (Exception ex)
                    {
                        Common.AddErrorLog(ex);
                        formattedresponse = FormatExceptionResponse(ex, ResponseFolderPath);
                    }

                    

                    File.WriteAllLines(responseFilePath, formattedresponse);
                }
                else if (transFile.Name.StartsWith("APICreateFolder"))    //create folder
                {
                    var filelines = File.ReadAllLines(filePathTransFile);
                    var filePath = filelines[0];
                    var ResponseFolderPath = filelines[1].Substring("ResponseFilePath:".Length);
                    List<string> formattedresponse = new List<string>();
                    string fileNamefilePath = string.Empty;
                    try
                    {
                        _ = Task.Run(() =>
                        {
                            Thread.Sleep(Common.Timeout);
                        }).ContinueWith(_ => { FormInvokeExtensions.CloseLogins(); });

                        fileNamefilePath = await GraphWorker.CreateFolderAsync(filePath, cancellationToken);

                        // An empty or whitespace result counts as failure. The fixed text starts
                        // with "Error", so the reader treats it like any other error.
                        if (fileNamefilePath.IsEmptyOrWhiteSpace())
                        {
                            formattedresponse.Add("ErrorUnerwartete Rückgabe seitens API (Leerer Pfad)." + System.Environment.NewLine + System.Environment.NewLine + "Bitte wenden Sie sich an Ihren Administrator.");
                        }
                        else
                        {
                            formattedresponse.Add("OK");
                            formattedresponse.Add(fileNamefilePath);
                        }
                    }
                    catch (Exception ex)
                    {
                        Common.AddErrorLog(ex);
                        formattedresponse = FormatExceptionResponse(ex, filePath);
                    }

                    File.WriteAllLines(ResponseFolderPath, formattedresponse);
                }
                else if (transFile.Name.StartsWith("APIFileLink"))         //File Link
                {
                    var filelines = File.ReadAllLines(filePathTransFile);
                    var ResponseFolderPath = filelines[0];
                    var permissionType = Convert.ToBoolean(filelines[1]);
                    var filePath = filelines[2].Substring("ResponseFilePath:".Length);

                    List<string> formattedresponse = new List<string>();
                    string fileNamefilePath = string.Empty;
                    try
                    {
                        _ = Task.Run(() =>
                        {
                            Thread.Sleep(Common.Timeout);
                        }).ContinueWith(_ => { FormInvokeExtensions.CloseLogins(); });

                        fileNamefilePath = await FileList.GetFileLinkAsync(ResponseFolderPath, cancellationToken, permissionType);
                        formattedresponse.Add("OK");
                        formattedresponse.Add(fileNamefilePath);
                    }
                    catch (Exception ex)
                    {
                        Common.AddErrorLog(ex);
                        formattedresponse = FormatExceptionResponse(ex, ResponseFolderPath);
                    }

                    File.WriteAllLines(filePath, formattedresponse);
                }
                else if (transFile.Name.StartsWith("APIFileList"))         //File list
                {
                    var filelines = File.ReadAllLines(filePathTransFile);
                    var filePath = filelines[0];
                    var listExtendedProperties = Convert.ToBoolean(filelines[1]);
                    var listExtendedPropertiesExtended = Convert.ToBoolean(filelines[2]);
                    var searchFileFilter = Convert.ToBoolean(filelines[3]);
                    var ResponseFolderPath = filelines[4].Substring("ResponseFilePath:".Length);

                    List<string> formattedresponse = new List<string>();
                    List<string> responsefiles = new List<string>();
                    try
                    {
                        _ = Task.Run(() =>
                        {
                            Thread.Sleep(Common.Timeout);
                        }).ContinueWith(_ => { FormInvokeExtensions.CloseLogins(); });

                        responsefiles = await FileList.GetFileListAsync(filePath, listExtendedProperties, listExtendedPropertiesExtended, cancellationToken, searchFileFilter);
                        formattedresponse.Add("OK");
                        formattedresponse.AddRange(responsefiles);
                    }
                    catch (Exception ex)
                    {
                        Common.AddErrorLog(ex);
                        formattedresponse = FormatExceptionResponse(ex, filePath);
                    }

                    File.WriteAllLines(ResponseFolderPath, formattedresponse);
                }
                else if (transFile.Name.StartsWith("APIMove"))           //move
                {
                    var filelines = File.ReadAllLines(filePathTransFile);
                    var ResponseFolderPath = filelines[0];
                    var filePath = filelines[1];
                    var responseFilePath = filelines[2].Substring("ResponseFilePath:".Length);

                    List<string> formattedresponse = new List<string>();
                    string fileNamefilePath = string.Empty;
                    try
                    {
                        _ = Task.Run(() =>
                        {
                            Thread.Sleep(Common.Timeout);
                        }).ContinueWith(_ => { FormInvokeExtensions.CloseLogins(); });

                        fileNamefilePath = await GraphWorker.MoveFileAsync(ResponseFolderPath, filePath, false, cancellationToken);
                        if (fileNamefilePath.IsEmptyOrWhiteSpace())
                        {
                            formattedresponse.Add("ErrorUnerwartete Rückgabe seitens API (Leerer Pfad)." + System.Environment.NewLine + System.Environment.NewLine + "Bitte wenden Sie sich an Ihren Administrator.");
                        }
                        else
                        {
                            formattedresponse.Add("OK");
                            formattedresponse.Add(fileNamefilePath);
                        }
                        
                    }
                    catch (Exception ex)
                    {
                        Common.AddErrorLog(ex);
                        formattedresponse = FormatExceptionResponse(ex, ResponseFolderPath, filePath);
                    }

                    File.WriteAllLines(responseFilePath, formattedresponse);

                    try { if (Environment.MachineName == "DEV-PC1") { File.WriteAllLines("D:\\Dokumente\\testfiles\\graph api test files\\resp.txt", formattedresponse); } } catch (Exception ex) { }
                }
                else if (transFile.Name.StartsWith("APICheckInOut"))      //Check in /Check out
                {
                    var filelines = File.ReadAllLines(filePathTransFile);
                    var ResponseFolderPath = filelines[0];
                    var CheckInOpt = Convert.ToBoolean(filelines[1]);
                    var filePath = filelines[2].Substring("ResponseFilePath:".Length);

                    List<string> formattedresponse = new List<string>();
                    if (CheckInOpt)
                    {
                        try
                        {
                            _ = Task.Run(() =>
                            {
                                Thread.Sleep(Common.Timeout);
                            }).ContinueWith(_ => { FormInvokeExtensions.CloseLogins(); });

                            await GraphWorker.CheckIn(ResponseFolderPath, cancellationToken);
                            formattedresponse.Add("OK");
                        }
                        catch (Exception ex)
                        {
                            Common.AddErrorLog(ex);
                            formattedresponse = FormatExceptionResponse(ex, ResponseFolderPath);
                        }
                    }
                    else
                    {
                        try
                        {
                            _ = Task.Run(() =>
                            {
                                Thread.Sleep(Common.Timeout);
                            }).ContinueWith(_ => { FormInvokeExtensions.CloseLogins(); });

                            await GraphWorker.CheckOut(ResponseFolderPath, cancellationToken);
                            formattedresponse.Add("OK");
                        }
                        catch (Exception ex)
                        {
                            Common.AddErrorLog(ex);
                            formattedresponse = FormatExceptionResponse(ex, ResponseFolderPath);
                        }
                    }

                    File.WriteAllLines(filePath, formattedresponse);
                }
                else if (transFile.Name.StartsWith("APIRename"))          //Rename
                {
                    var filelines = File.ReadAllLines(filePathTransFile);
                    var filePath = filelines[0];
                    var newName = filelines[1];
                    var ResponseFolderPath = filelines[2].Substring("ResponseFilePath:".Length);
                    List<string> formattedresponse = new List<string>();
                    string fileNamefilePath = string.Empty;
                    try
                    {
                        _ = Task.Run(() =>
                        {
                            Thread.Sleep(Common.Timeout);
                        }).ContinueWith(_ => { FormInvokeExtensions.CloseLogins(); });

                        fileNamefilePath = await GraphWorker.RenameFileAsync(filePath, newName, false, cancellationToken);

                        if (fileNamefilePath.IsEmptyOrWhiteSpace())
                        {
                            formattedresponse.Add("ErrorUnerwartete Rückgabe seitens API (Leerer Pfad)." + System.Environment.NewLine + System.Environment.NewLine + "Bitte wenden Sie sich an Ihren Administrator.");
                        }
                        else
                        {
                            formattedresponse.Add("OK");
                            formattedresponse.Add(fileNamefilePath);
                        }
                    }
                    catch (Exception ex)
                    {
                        Common.AddErrorLog(ex);
                        formattedresponse = FormatExceptionResponse(ex, filePath);
                    }

                    File.WriteAllLines(ResponseFolderPath, formattedresponse);
                }
                else if (transFile.Name.StartsWith("APIOverwrite") || transFile.Name.StartsWith("API-"))    //Upload
                {
                    // Parse file
                    TransDataTask oitrans;
                    // Loading is tried up to four times, waiting 500, 1000 and 2000 ms between
                    // tries, 3.5 s in all. The fourth failure goes to the outer catch, and no
                    // response is written because the response path comes from the parsed request.
                    try
                    {
                        oitrans = TransDataTask.Load(filePathTransFile);
                    }
                    catch (Exception)
                    {
                        try
                        {
                            System.Threading.Thread.Sleep(500);
                            oitrans = TransDataTask.Load(filePathTransFile);
                        }
                        catch (Exception)
                        {
                            try
                            {
                                System.Threading.Thread.Sleep(1000);
                                oitrans = TransDataTask.Load(filePathTransFile);
                            }
                            catch (Exception)
                            {
                                System.Threading.Thread.Sleep(2000);
                                oitrans = TransDataTask.Load(filePathTransFile);
                            }
                        }
                    }

                    // Parse parameter
                    var override_existing = false;
                    // "APIOverwrite" names upload with overwriting. Names starting with "API-"
                    // upload without it.
                    if (transFile.Name.StartsWith("APIOverwrite"))
                    {
                        override_existing = true;
                    }

                    // Check for result file
                    string fileNamefilePath = string.Empty;
                    List<string> formattedresponse = new List<string>();
                    string sourcefile = "";
                    string desitinationFile = "";
                    try
                    {
                        // A missing SourceFilename property gives a null Value, and calling
                        // ToString on it throws. The catch below then reports it as an error
                        // response.
                        string sourceFile = ((oitrans.ItemProprties.Find(x => x.Name == SourceFilename))?.Value).ToString();
                        sourcefile = sourceFile; //für Error Response im catch
                        // Local sources must exist before the upload starts. Sources starting with
                        // "https" skip this check.
                        if (!sourceFile.ToLower().StartsWith("https") && !File.Exists(sourceFile))
                            throw new FileNotFoundException(sourceFile);

                        string desitinationFilePath = ((oitrans.ItemProprties.Find(x => x.Name == DestFilename))?.Value).ToString();
                        desitinationFile = desitinationFilePath; //für Error Response im catch

                        Common.AddLog("Destination File Path: " + desitinationFilePath);

                        _ = Task.Run(() =>
                        {
                            Thread.Sleep(Common.Timeout);
                        }).ContinueWith(_ => { FormInvokeExtensions.CloseLogins(); });

                        fileNamefilePath = await GraphWorker.UploadFileAsync(sourceFile, desitinationFilePath, override_existing, cancellationToken, oitrans.OptionResponseFolderPath);

                        if (fileNamefilePath.IsEmptyOrWhiteSpace())
                        {
                            formattedresponse.Add("ErrorUnerwartete Rückgabe seitens API (Leerer Pfad)." + System.Environment.NewLine + System.Environment.NewLine + "Bitte wenden Sie sich an Ihren Administrator.");
                        }
                        else
                        {
                            formattedresponse.Add("OK");
                            formattedresponse.Add(fileNamefilePath);
                        }
                    }
                    catch (Exception ex)
                    {
                        Common.AddErrorLog(ex);
                        // The source and destination paths are both passed, so if the source path
                        // contains "temp" the error names the destination file instead.
                        formattedresponse = FormatExceptionResponse(ex, sourcefile, desitinationFile);
                    }

                    // The response path is read from the parsed request, not from a labelled line.
                    File.WriteAllLines(oitrans.OptionResponseFolderPath, formattedresponse);

                    try { if (Environment.MachineName == "DEV-PC1") { File.WriteAllLines("D:\\Dokumente\\testfiles\\graph api test files\\resp.txt", formattedresponse); } } catch (Exception ex) { }
                }
                else if (transFile.Name.StartsWith("APIShutdown")) // Shutdown
                {
                    Common.AddLog("Shutdown");
                    // This is the only branch that deletes its own request file. If every delete
                    // attempt fails, the exception skips the wait and the exit below and is only
                    // logged.
                    TryDeleteFile(filePathTransFile);

                    // After a 3-second pause Application.Exit is called. The finally block still
                    // runs and clears the block flag.
                    Thread.Sleep(3000);
                    Application.Exit();
                }
            }
            catch (Exception ex)
            {
                Common.AddErrorLog(ex);
            }
            finally
            {
                // Clearing the flag here releases any request waiting in the loop above, whether
                // this one succeeded, failed or matched no prefix.
                block = false;
                try { Common.AddLog("Unblock " + filePathTransFile); } catch (Exception) { }
            }
        }

        /// <summary>
        /// Tries the delete up to four times, waiting 500, 1000 and 2000 ms between tries. The
        /// fourth failure is not caught here and reaches the caller.
        /// </summary>
        private void TryDeleteFile(string filepath)
        {
            try
            {
                File.Delete(filepath);
            }
            catch (Exception)
            {
                try
                {
                    System.Threading.Thread.Sleep(500);
                    File.Delete(filepath);
                }
                catch (Exception)
                {
                    try
                    {
                        System.Threading.Thread.Sleep(1000);
                        File.Delete(filepath);
                    }
                    catch (Exception)
                    {
                        System.Threading.Thread.Sleep(2000);
                        File.Delete(filepath);
                    }
                }
            }
        }

        /// <summary>
        /// Form Closing
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void frmMain_FormClosing(object sender, FormClosingEventArgs e)
        {
            // Wenn über x geschlossen, dann nur in die Tray-Leiste minimieren
            if (e.CloseReason == CloseReason.UserClosing & WindowState != FormWindowState.Minimized)
            {
                // In taskbar anzeigen
                ShowInTaskbar = true;

                // Ist nun nicht mehr topmost
                TopMost = false;

                // Showing the form in the taskbar and hiding it again happen within the same
                // handler, so the form ends up hidden from the taskbar.
                ShowInTaskbar = false;

                // Cancelling keeps the form and process alive when the user closes a form that is
                // not minimized. A user close while minimized, and every other close reason such
                // as Application.Exit, still goes through.
                e.Cancel = true;
            }
        }
    }
}
