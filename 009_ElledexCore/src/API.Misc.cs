/*
 * Asks an API handler to delete or list files by writing a request file into TransFolderPathAPI
 * and then waiting, through CheckResponseAPI, for a response file whose path is given as the
 * request's last line. Both methods act only when ApiType is MSGraph and share the same steps:
 * check the API is running, build a millisecond timestamp name, write the request, and wait up to
 * a limit. Failures go through one pattern: quietly saved when asked, a network-check message box
 * on the timeout message, or the exception shown otherwise.
 */
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Collections.Generic;
using System.IO;

namespace Elledex.Core
{
    public static partial class APIOI
    {
        /// <summary>
        /// For any ApiType other than MSGraph the call does nothing; a positive maxCountOverRide
        /// replaces the default wait limit.
        /// </summary>
        public static void DeleteFile(string path, bool recursive = false, bool doNotShowAndLogErrors = false, int maxCountOverRide = 0)
        {
            switch (APIOI.ApiType)
            {
                case APIOI.ApiKind.MSGraph:
                    {
                        APIOI.CheckIfAPIIsRunning();
                        var nowTick = DateAndTime.Now;
                        // The same stamp names both the request and the response file, so the two
                        // can be paired by name.
                        var filenameTick = nowTick.ToString("dd.MM.yyyy H_mm_ss_fff");
                        var responseFilePath = Path.Combine(APIOI.TransFolderPathAPIResponse, StringExtensions.FormatWith("APIDelete-{0}", filenameTick));
                        try
                        {
                            // The request holds three lines in this order: the path, recursive as
                            // "True" or "False", and "ResponseFilePath:" followed by the response
                            // file path.
                            File.WriteAllLines(Path.Combine(APIOI.TransFolderPathAPI, StringExtensions.FormatWith("APIDelete-{0}", filenameTick)), new[] { path, recursive.ToString(), "ResponseFilePath:" + responseFilePath });
                            // Inside this case ApiType is MSGraph, so the limit comes out as 60
                            // outside debug mode and 120 in debug mode.
                            var maxcount = Common.DebugModus == false ? APIOI.ApiType == APIOI.ApiKind.eAkte ? 240 : 60 : APIOI.ApiType == APIOI.ApiKind.eAkte ? 480 : 120;
                            if (maxCountOverRide > 0)
                            {
                                maxcount = maxCountOverRide;
                            }
                            APIOI.CheckResponseAPI(responseFilePath, maxcount, path);
                        }
                        catch (Exception ex)
                        {
                            // Resets the Visual Basic Err object before the error is handled.
                            Information.Err().Clear();
                            // With doNotShowAndLogErrors the error is only saved in debug mode and
                            // no message is shown.
                            if (doNotShowAndLogErrors)
                            {
                                ex.SaveIfDebugmodus();
                                return;
                            }

                            // Binary, case-sensitive comparison: only a message exactly equal to
                            // Timeoutmsg gets the network message.
                            if (Operators.CompareString(ex.Message, APIOI.Timeoutmsg, TextCompare: false) == 0)
                            {
                                ex.Save();
                                try
                                {
                                    // Shortens the path to its file name for the message; if that
                                    // throws, the full path is kept.
                                    path = Path.GetFileName(path);
                                }
                                catch (Exception)
                                {
                                    Information.Err().Clear();
                                    ex.SaveIfDebugmodus();
                                }

                                ControlExtension.ShowMsgBox(string.Format("Die Datei '{0}' konnte nicht geprüft werden. Bitte überprüfen Sie Ihre Netzwerkanbindungen{1}Bitte wenden Sie sich an Ihren Administrator.", path, StringExtensions.Repeat("\r\n", 2)));
                            }
                            else
                            {
                                ex.Show();
                            }
                        }
                        break;
                    }
            }
        }

        /// <summary>
        /// Returns the parsed list only when the response reports success; otherwise, and for any
        /// ApiType but MSGraph, it returns null.
        /// </summary>
        public static List<APIOI.FileListResult> ListFiles(string path, bool recursive = false, bool listFolders = false, bool doNotShowAndLogErrors = false, int maxCountOverRide = 0)
        {
            switch (APIOI.ApiType)
            {
                case APIOI.ApiKind.MSGraph:
                    {
                        APIOI.CheckIfAPIIsRunning();

                        var nowTick = DateAndTime.Now;
                        var filenameTick = nowTick.ToString("dd.MM.yyyy H_mm_ss_fff");
                        var responseFilePath = Path.Combine(APIOI.TransFolderPathAPIResponse, StringExtensions.FormatWith("APIFileList-{0}", filenameTick));
                        try
                        {
                            var filePath = Path.Combine(APIOI.TransFolderPathAPI, StringExtensions.FormatWith("APIFileList-{0}", filenameTick));
                            // Case-insensitive prefix check, so both "http" and "HTTPS" paths set
                            // the flag.
                            var isHTTP = path.ToLower().StartsWith("http");
                            // Request lines in order: path, listFolders, recursive, isHTTP, then
                            // the response file path.
                            File.WriteAllLines(filePath, new[] { path, listFolders.ToString(), recursive.ToString(), isHTTP.ToString(), "ResponseFilePath:" + responseFilePath });
                            var maxcount = Common.DebugModus == false ? APIOI.ApiType == APIOI.ApiKind.eAkte ? 240 : 60 : APIOI.ApiType == APIOI.ApiKind.eAkte ? 480 : 120;
                            if (maxCountOverRide > 0)
                            {
                                maxcount = maxCountOverRide;
                            }
                            var apiOI = APIOI.CheckResponseAPI(responseFilePath, maxcount, path);
                            // Item1 is the success flag and Item2 the response lines; on false,
                            // control falls through to the null return at the end.
                            if (apiOI.Item1)
                            {
                                var resultText = new List<APIOI.FileListResult>();
                                foreach (var line in apiOI.Item2)
                                {
                                    try
                                    {
                                        var fileInfo = new APIOI.FileListResult();
                                        // Each line is split on ";" into at least five fields,
                                        // e.g. "a.docx;S1;D1;<date>;u" gives path a.docx, file id
                                        // S1, drive id D1, the date and user u.
                                        var fileParts = StringExtensions.Split(line, ";");
                                        fileInfo.FilePath = fileParts[0];
                                        fileInfo.SharepointFileId = fileParts[1];
                                        fileInfo.DriveID = fileParts[2];
                                        fileInfo.CreatedDateTime = System.Convert.ToDateTime(fileParts[3]);
                                        fileInfo.CreatedByUser = fileParts[4];
                                        // The last-modified values take the same fields 3 and 4 as
                                        // the created values.
                                        fileInfo.LastModifiedDateTime = System.Convert.ToDateTime(fileParts[3]);
                                        fileInfo.LastModifiedByUser = fileParts[4];
                                        resultText.Add(fileInfo);
                                    }
                                    catch (Exception)
                                    {
                                        // A line with fewer than five fields or an unparsable date
                                        // is dropped and the remaining lines are still read.
                                        Information.Err().Clear();
                                    }
                                }

                                return resultText;
                            }
                        }
                        catch (Exception ex)
                        {
                            Information.Err().Clear();
                            if (doNotShowAndLogErrors)
                            {
                                ex.SaveIfDebugmodus();
                                // Quiet mode returns null rather than an empty list.
                                return default(List<APIOI.FileListResult>);
                            }

                            if (Operators.CompareString(ex.Message, APIOI.Timeoutmsg, TextCompare: false) == 0)
                            {
                                ex.Save();
                                try
                                {
                                    path = Path.GetFileName(path);
                                }
                                catch (Exception)
                                {
                                    Information.Err().Clear();
                                    ex.SaveIfDebugmodus();
                                }

                                // Same text as for deletion, but naming a folder.
                                ControlExtension.ShowMsgBox(string.Format("Der Ordner '{0}' konnte nicht geprüft werden. Bitte überprüfen Sie Ihre Netzwerkanbindungen{1}Bitte wenden Sie sich an Ihren Administrator.", path, StringExtensions.Repeat("\r\n", 2)));
                            }
                            else
                            {
                                ex.Show();
                            }
                        }
                        break;
                    }
            }

            // Reached for other ApiType values, an unsuccessful response, or a handled non-quiet
            // error.
            return default(List<APIOI.FileListResult>);
        }
    }
}
