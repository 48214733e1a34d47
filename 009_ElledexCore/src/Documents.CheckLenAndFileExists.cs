/*
 * Keeps document paths under the length limit from GetMaxFilePathLenth and makes file names unique
 * within their folder. CheckLenDocName passes short paths through StripSigns. For long ones it
 * shortens the file name, either automatically or through a prompt, and hands the result to
 * CheckFileExists. CheckFileExists appends or increments a "(n)" suffix until no file of that name
 * exists. GetUniqueFilePath splits a full path so it can reuse that overload.
 */
using System;
using System.IO;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using PGK.Extensions;
using APIOI = Elledex.Core.APIOI;

namespace Elledex.Core
{
    public partial class Documents
    {
        /// <summary>
        /// Überprüft die Länge des Ordner- und Dokumentennamens
        /// </summary>
        /// <param name="strDocPath">Dokumenten Kompletter Pfad</param>
        public static string CheckLenDocName(string strDocPath, Form parent = null)
        {
            // Paths on an API drive under the MSGraph API kind skip both the length check and
            // StripSigns, and come back unchanged.
            if (APIOI.ApiType == APIOI.ApiKind.MSGraph && APIOI.CheckIfAPIDrive(strDocPath, false))
            {
                return strDocPath;
            }
            else
            {
                int maxLenth = GetMaxFilePathLenth(strDocPath);

                if (Strings.Len(strDocPath) < maxLenth)
                {
                    return StripSigns(strDocPath);
                }
                else
                {
                    try
                    {
                        string strMsg = "Der vom Betriebssystem erlaubte Datei-Pfad ist zu lang!\r\n\r\nBitte geben Sie einen neuen Dateinamen ein, oder übernehmen Sie den vorgeschlagenen Dateinamen.";
                        string strTitel = "Outlook Elledex - Neuer Dateiname";
                        string strPath = strDocPath.Substring(0, strDocPath.LastIndexOf(@"\"));
                        string strFile = strDocPath.Substring(strDocPath.LastIndexOf(@"\") + 1);
                        string strExt = Path.GetExtension(strFile);
                        // Room left for the file name: the limit minus 2, minus the folder, the
                        // extension and 3 more characters. For example, a limit of 260, a
                        // 200-character folder and ".pdf" leave 260 - 2 - 200 - 4 - 3 = 51.
                        int max = maxLenth - 2 - strPath.Length - strExt.Length - 3;

                        // When not even one character fits, the method shows an error and returns
                        // an empty string.
                        if (max < 1)
                        {
                            ControlExtension.ShowMsgBox("Der Ordnerpfad ist zu lang! Diese Aktion wird nun abgebrochen. Bitte kürzen Sie Ihre Index-Felder oder wenden sich an Ihren Administrator.", MessageBoxButtons.OK, MessageBoxIcon.Error);
                            return "";
                        }

                        // The cut may remove the extension; Path.ChangeExtension restores it
                        // below.
                        strFile = strFile.Substring(0, max);
                        string newFN = "";
                        string newFilename = "";
                        bool myAutoCut = true;

                        do
                        {
                            // Only the first pass can take the cut name without asking, and only
                            // when DocLenAutoCut is set. Every later pass asks the user, offering
                            // the cut name as the default.
                            if (Common.OIConfig.Documents.DocLenAutoCut & myAutoCut)
                            {
                                newFilename = strFile;
                            }
                            else
                            {
                                newFilename = Inputbox.Prompt(strMsg, strTitel, strFile, parent, false);
                            }
                            myAutoCut = false;
                            // An empty name, such as a cleared prompt, ends the method with an
                            // empty string.
                            if (newFilename.IsEmpty())
                            {
                                return "";
                            }

                            // The name is stripped, given the original extension and made unique
                            // in the folder. The loop repeats while the resulting full path still
                            // reaches the limit.
                            newFN = CheckFileExists(strPath, StripSigns(Path.ChangeExtension(newFilename, strExt)));
                        } while (!(Strings.Len(newFN) < maxLenth & newFilename.IsNotEmpty()));

                        return newFN;
                    }
                    catch (Exception ex)
                    {
                        // Any exception is shown to the user, and the method then returns an empty
                        // string.
                        Common.ShowError(ex);
                    }

                    return "";
                }
            }
        }

        /// <summary>
        ///  Prüfung ob das Dokument im angegebenen Pfad vorhanden ist. Bei Vorhandensein erfolgt die Erstellung einer eindeutigen Dateinamens
        /// </summary>
        public static string CheckFileExists(string docPath, string docName)
        {
            string docPathComb = Path.Combine(docPath, docName);
            string CheckFileExistsRet;

            CheckFileExistsRet = CheckFileExists(docPathComb);

            return CheckFileExistsRet;
        }

        /// <summary>
        /// Prüfung ob die Datei im angegebenen Pfad vorhanden ist.
        /// </summary>
        /// <param name="filePath">Der vollständige Pfad zur Datei, deren Existenz überprüft werden soll.</param>
        /// <returns>Ein eindeutiger Dateiname, der im Zielverzeichnis noch nicht existiert.</returns>
        public static string CheckFileExists(string filePath)
        {
            string name = Path.GetFileName(filePath);

            // Repeats until no file exists at the candidate path. When backup mode is active and
            // the path is on an API drive, the loop is skipped and the path is returned unchanged.
            while (!(APIOI.FileModeBackupIsActive && APIOI.CheckIfAPIDrive(filePath, false)) && File.Exists(filePath))
            {
                try
                {
                    // Matches a name ending in a number in parentheses. For example, "Report(2)"
                    // gives baseName "Report" and index 2, so the next candidate is
                    // "Report(3).pdf".
                    var m = System.Text.RegularExpressions.Regex.Match(Path.GetFileNameWithoutExtension(filePath), @"(?'baseName'.*)(\((?'index'\d+)\)){1}$");
                    if (m.Success)
                    {
                        int index = m.Groups["index"].Value.ToInteger();
                        name = $"{m.Groups["baseName"].Value}({checked(index + 1)}){Path.GetExtension(filePath)}";
                        filePath = Path.Combine(Path.GetDirectoryName(filePath), name);
                    }
                    else
                    {
                        // A name without that suffix gets "(1)", so "Report.pdf" becomes
                        // "Report(1).pdf".
                        name = $"{Path.GetFileNameWithoutExtension(filePath)}(1){Path.GetExtension(filePath)}";
                        filePath = Path.Combine(Path.GetDirectoryName(filePath), name);
                    }
                }
                catch
                {
                    // If anything above throws, such as the checked increment overflowing at
                    // int.MaxValue, "(1)" is appended to the whole current name instead.
                    name = $"{Path.GetFileNameWithoutExtension(filePath)}(1){Path.GetExtension(filePath)}";
                    filePath = Path.Combine(Path.GetDirectoryName(filePath), name);
                }
            }
            // Returns the full path, not just the file name.
            return filePath;
        }


        public static string GetUniqueFilePath(string filePath)
        {
            string name = Path.GetFileName(filePath);
            filePath = Path.GetDirectoryName(filePath);
            // CheckFileExists already returns a full path. When the folder is rooted, Path.Combine
            // returns that second argument unchanged.
            return Path.Combine(filePath, CheckFileExists(filePath, name));
        }
    }
}
