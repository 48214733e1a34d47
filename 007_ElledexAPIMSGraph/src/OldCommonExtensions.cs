/*
 * Derives per-product folder and file paths for an extension and can write log text files capped
 * in length. The constructor picks the product's display name, short name and folder names from
 * the enum. GetPaths then builds the log, error log and transfer folder paths under the folder
 * that GetLocalPath returns. GetLocalPath prefers the product folder under local application data
 * when it holds a config file, and otherwise uses the roaming application data folder; it creates
 * the directory in either case. WriteLog appends a header and text to one of the two logs and then
 * trims that file to its last 1000 lines.
 */
using Microsoft.Win32;
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using static Elledex.API.MSGraph.OldCommonExtensions;
using static System.Environment;
namespace Elledex.API.MSGraph
{
    public class OldCommonExtensions
    {
        public bool debugModus = false;

        #region Enums
        public enum elledexProdukt
        {
            OutlookElledex = 0,
            ElledexPhone = 1
        };

        #endregion
        #region Member
        #region Constants
        private const string ConstDebugFile = "Debug";
        private const string ConstUserConfigFile = "UserConfig.xml";
        /// <summary>
        /// These are set by the constructor from the product enum and read by GetPaths and
        /// GetLocalPath, so they must be set before either of those runs.
        /// </summary>
        private string elledexProduktName;
        private string elledexProduktNameKurz;
        private string allExtensionsFolderName;
        private string extensionFolderName;
        /// <summary>
        /// GetPaths appends ".txt" to these stems to form the two log file names.
        /// </summary>
        private const string ConstLogFile = "LogFile";
        private const string ConstErrorLogFile = "ErrorLogFile";

        #endregion
        #region Private fields
        private string pathTransFolderExtensionResponse;
        private string pathTransFolderExtension;
        private string pathLogFile;
        private string pathErrorLogFile;

        #endregion
        #region Properties
        public string TransFolderExtensionResponse
        {
            get { return pathTransFolderExtensionResponse; }
        }
        public string TransFolderExtension
        {
            get { return pathTransFolderExtension; }
        }
        public string LogFile
        {
            get { return pathLogFile; }
        }
        public string ErrorLogFile
        {
            get { return pathErrorLogFile; }
        }

        #endregion
        #endregion
        private string extensionName = "unknown";
        private string assemblyVersion = "1.0.0.0";
        #region Constructor
        public OldCommonExtensions(string extensionName, elledexProdukt elledexProdukt, string assemblyVersion)
        {
            if (extensionName != null && extensionName != "")
            {
                this.extensionName = extensionName;
            }
            // Any value other than ElledexPhone, including an undefined enum value, falls through
            // to the Outlook Elledex names.
            if (elledexProdukt == elledexProdukt.ElledexPhone)
            {
                elledexProduktName = "Elledex Phone";
                elledexProduktNameKurz = "IP";
                allExtensionsFolderName = "AddIns";
                extensionFolderName = "AddIn";
            }
            else
            {
                elledexProduktName = "Outlook Elledex";
                elledexProduktNameKurz = "OI";
                allExtensionsFolderName = "API";
                extensionFolderName = "API";
            }
            if (extensionName != null && extensionName != "")
            {
                this.assemblyVersion = assemblyVersion;
            }
            // Runs last, because the paths depend on the names set above.
            GetPaths();
        }

        private void GetPaths()
        {
            // If GetLocalPath fails, it returns an empty string, and every path below then starts
            // with a backslash, for example "\LogFile.txt".
            var folderExtensions = GetLocalPath($@"{allExtensionsFolderName}\{extensionName}");
            pathLogFile = $@"{folderExtensions}\{ConstLogFile}.txt";
            pathErrorLogFile = $@"{folderExtensions}\{ConstErrorLogFile}.txt";
            // Example: extension "Mail" with Elledex Phone gives "...\AddIns\Mail\MailAddIn"; the
            // short-name variant gives "...\AddIns\Mail\MailIP".
            pathTransFolderExtensionResponse = $@"{folderExtensions}\{extensionName}{extensionFolderName}";
            pathTransFolderExtension = $@"{folderExtensions}\{extensionName}{elledexProduktNameKurz}";
        }

        #endregion
        #region Public methods

        /// <summary>
        /// Ermittelt den lokalen Pfad
        /// wird die Elledex Phone Konfiguration in %LocalApplicationData%\(Elledex Phone) gefunden (Lokales Verzeichnis), dann wird dieser Pfad genommen
        /// wird das nicht gefunden, dann wird der ApplicationDataPath genommen (Roaming)
        /// </summary>
        /// <returns>Verzeichnis</returns>
        public string GetLocalPath(string folder = "")
        {
            string path = string.Empty;
            try
            {
                // The config test below is a case-insensitive substring check on the full file
                // path, so a file such as "UserConfig.xml" also counts.
                string pathLocal = Path.Combine(Environment.GetFolderPath(SpecialFolder.LocalApplicationData), elledexProduktName);
                if (Directory.Exists(pathLocal))
                {
                    foreach (var file in Directory.EnumerateFiles(pathLocal))
                    {
                        if (file.ToLower().Contains("config.xml"))
                        {
                            path = pathLocal;
                            break;
                        }
                    }
                }
                if (path == string.Empty)
                {
                    // Example: product "Outlook Elledex" with folder "API\X", and no matching
                    // local config file, gives "%AppData%\Northwind Labs\Outlook Elledex\API\X".
                    path = Path.Combine(Environment.GetFolderPath(SpecialFolder.ApplicationData), "Northwind Labs", elledexProduktName);
                }
                if (folder != "")
                {
                    path = Path.Combine(path, folder);
                }
                // The folder is created on both branches, so callers can write into the returned
                // path directly. Any failure, such as access denied, yields an empty string.
                Directory.CreateDirectory(path);
                return path;
            }
            catch (Exception)
            {
            }
            return string.Empty;
        }

        /// <summary>
        /// Eine Logdatei darf maximal 1000 Zeilen lang sein. Sobald diese Grenze überschritten wird, werden die ersten Zeilen abgeschnitten
        /// </summary>
        /// <param name="file"></param>
        public void ControlDebugFileLength(string file)
        {
            var maxLines = 1000;
            if (File.Exists(file))
            {
                string[] lines = File.ReadAllLines(file);
                if (lines.Count() > maxLines)
                {
                    // Keeps the newest lines. For 1005 lines, Skip(5) drops the oldest five and
                    // 1000 remain. The whole file is read on each call.
                    string[] newLines = (lines.Skip(lines.Count() - maxLines).Take(maxLines)).ToArray();
                    File.WriteAllLines(file, newLines);
                }
            }
        }

        /// <summary>
        /// Each entry begins on a new line with a dashed header of time, assembly version, user and
        /// machine. The text, exception message and stack trace follow, each on its own line, and
        /// blank parts are left out.
        /// </summary>
        private void WriteLog(bool isErrorLog, string text, Exception exc = null)
        {
            string file = pathLogFile;
            try
            {
                if (isErrorLog)
                {
                    file = pathErrorLogFile;
                }
                // The placeholders are reordered: {3} the newline comes first, then {0} time, {4}
                // version, {1} user and {2} machine.
                string message = string.Format("{3}{0} {4} ({1} @ {2} ):-------------------------------------------------", DateTime.Now.ToString(), Environment.UserName, Environment.MachineName, Environment.NewLine, assemblyVersion);
                if (!string.IsNullOrWhiteSpace(text))
                {
                    message += Environment.NewLine + text;
                }
                if (exc != null)
                {
                    if (!string.IsNullOrWhiteSpace(exc.Message))
                    {
                        message += Environment.NewLine + exc.Message;
                    }
                    if (!string.IsNullOrWhiteSpace(exc.StackTrace))
                    {
                        message += Environment.NewLine + exc.StackTrace;
                    }
                }
                File.AppendAllText(file, message);
                ControlDebugFileLength(file);
            }
            catch (Exception ex)
            {
                // A failed error-log write is recorded once in the normal log. A failure there is
                // not reported again, so the recursion goes at most one level deep.
                try
                {
                    if (isErrorLog)
                    {
                        WriteLog(false, "Fehler beim LogFile schreiben", ex);
                    }
                }
                catch (Exception)
                {
                }
            }
        }

        public void AddLog(string text, Exception exc = null)
        {
        }

        public void AddErrorLog(string text, Exception exc = null)
        {
        }

        public void AddErrorLog(Exception exc)
        {
        }

        #endregion

    }
}
