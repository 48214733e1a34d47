/*
 * Sends requests to an API through files and waits for the answer: each public method writes a
 * request file into TransFolderPathAPI whose name and matching response path under
 * TransFolderPathAPIResponse share one timestamp. It then blocks in CheckResponseAPI for up to a
 * timeout chosen from Common.DebugModus and ApiType. Search turns the response lines into result
 * paths, CreateVersion confirms the new version to the user, and OpenWithWindreamAPI only waits.
 * In all three, an exception whose message equals Timeoutmsg is saved and shown as a German
 * message box, while any other exception is shown through MiscellaneousExtension.Show.
 */
namespace Elledex.Core {
    using Microsoft.VisualBasic;
    using Microsoft.VisualBasic.CompilerServices;
    using System;
    using System.Collections.Generic;
    using System.IO;
    using System.Windows.Forms;
    
    
    /// <summary>
    /// Represents the methods associated with the API'S.
    /// </summary>
    public static partial class APIOI {
        
        /// <summary>
        /// Performs a search with the current API.
        /// </summary>
        /// <param name="oiTaskId">The OI task ID.</param>
        /// <param name="searchTerm">The search term.</param>
        /// <param name="fullResults">if set to <c>true</c> [full results].</param>
        /// <param name="additionalPropertiesSearch">if set to <c>true</c> [additional properties search].</param>
        /// <param name="fulltextSearch">if set to <c>true</c> [fulltext search].</param>
        /// <returns>SearchResults.</returns>
        public static SearchResults Search(string oiTaskId, string searchTerm, bool fullResults=false, bool additionalPropertiesSearch=true, bool fulltextSearch=true) {
            try {
                // An empty or whitespace term, or an inactive search, returns the default
                // SearchResults rather than a result with an empty list.
                if (((searchTerm.IsEmptyOrWhiteSpace() || (SearchIsActive == false)) 
                            == true)) {
                    return default(SearchResults);
                }
                if ((ApiType == ApiKind.MSGraph)) {
                    // For MSGraph the caller's fullResults is ignored: it becomes true exactly
                    // when oiTaskId is null or empty.
                    fullResults = string.IsNullOrEmpty(oiTaskId);
                }
                CheckIfAPIIsRunning();
                DateTime dt = DateTime.Now;
                // The millisecond timestamp is used in both the request name and the response
                // name, so the two files can be paired.
                string dtFormat = dt.ToString("dd.MM.yyyy H_mm_ss_fff");
                string responsePath = Path.Combine(TransFolderPathAPIResponse, string.Format("APISearch-{0}", dtFormat));
                try {
                    // The request lines are, in this order, the task ID, the raw search term on
                    // its own line, both search flags, the response path and the FullResults flag.
                    File.WriteAllLines(Path.Combine(TransFolderPathAPI, string.Format("APISearch-{0}", dtFormat)), new string[] {
                                string.Format("OITaskID:{0}", oiTaskId.IfEmpty("")),
                                searchTerm,
                                string.Format("AdditionalPropertiesSearch:{0}", additionalPropertiesSearch.ToString()),
                                string.Format("FullTextSearch:{0}", fulltextSearch.ToString()),
                                string.Concat("ResponseFilePath:", responsePath),
                                string.Concat("FullResults:", fullResults.ToString())});
                    // Outside debug mode the wait is 120 seconds, or 480 for eAkte; debug mode
                    // doubles these values to 240 and 960.
                    int absoluteTimeout = ((Common.DebugModus == false) 
                                ? (((ApiType != ApiKind.eAkte) 
                                        ? 120 : 480)) : (((ApiType != ApiKind.eAkte) 
                                        ? 240 : 960)));
                    if (fullResults) {
                        // A full-results search waits twice as long, for example 120 becomes 240
                        // seconds.
                        absoluteTimeout = (absoluteTimeout * 2);
                    }
                    if ((ApiType == ApiKind.MSGraph)) {
                        // MSGraph replaces all of the above with a fixed 60 seconds, or 120 in
                        // debug mode, so the doubling for full results has no effect there.
                        absoluteTimeout = Conversions.ToInteger(Interaction.IIf(Common.DebugModus, 120, 60));
                    }
                    SearchResults retVal = default(SearchResults);
                    retVal.SearchTerm = searchTerm;
                    retVal.OITaskID = oiTaskId;
                    retVal.Results = new List<string>();
                    // Item1 reports whether a response arrived and Item2 holds its lines; when
                    // Item1 is false, control falls through to the default return after the catch.
                    var checkResponse = CheckResponseAPI(responsePath, absoluteTimeout, "");
                    if (checkResponse.Item1) {
                        string[] response = checkResponse.Item2;
                        for (int i = 0; (i <= (response.Length - 1)); i = (i + 1)) {
                            string record = response[i];
                            // Lines beginning with the OK or warning prefix are status messages,
                            // not results, and are skipped.
                            if (((record.StartsWith(PräfixMsgOK) 
                                            || record.StartsWith(PräfixMsgWarning)) 
                                        == false)) {
                                // Without full results only the part before the first semicolon is
                                // kept, so "Pfad:C:/a/b.docx;x" becomes "Pfad:C:/a/b.docx"; for
                                // MSGraph this happens only when the task ID is longer than two
                                // characters.
                                if (((fullResults == false) 
                                            && record.Contains(";"))) {
                                    if (((ApiType != ApiKind.MSGraph) 
                                                || (oiTaskId.IfEmpty("").Length > 2))) {
                                        record = record.Split(";")[0];
                                    }
                                }
                                // Forward slashes become backslashes, so the path above reads
                                // "Pfad:C:\a\b.docx".
                                record = record.Replace("/", "\\");
                                if (fullResults) {
                                    retVal.Results.AddUnique(record);
                                }
                                else {
                                    // Substring(5) drops five characters, the length of "Pfad:",
                                    // after making sure the record starts with it;
                                    // "Pfad:C:\a\b.docx" and "C:\a\b.docx" both yield
                                    // "C:\a\b.docx".
                                    retVal.Results.AddUnique(record.EnsureStartsWith("Pfad:").Substring(5));
                                }
                            }
                        }
                        return retVal;
                    }
                }
                catch (Exception ex) {
                    ProjectData.SetProjectError(ex);
                    // A timeout is recognised only by an exact match of the message against
                    // Timeoutmsg.
                    if ((ex.Message == Timeoutmsg)) {
                        MiscellaneousExtension.Save(ex, "");
                        // The user is told about a timeout only when no specific task is set
                        // (empty or "*"); otherwise it is only saved.
                        if (((oiTaskId.IsEmptyOrWhiteSpace() 
                                        || (oiTaskId == "*")) 
                                    == true)) {
                            ControlExtension.ShowMsgBox(string.Format("Die Suche konnte leider nicht ausgeführt werden!{0}Bitte wenden Sie sich an Ihren Administrator.", "\r\n".Repeat(2)));
                        }
                    }
                    else {
                        MiscellaneousExtension.Show(ex, "");
                    }
                    ProjectData.ClearProjectError();
                }
                // Reached after a handled exception or an unsuccessful response check.
                return default(SearchResults);
            }
            catch (Exception) {
                // Exceptions raised outside the inner try, such as from CheckIfAPIIsRunning, are
                // rethrown unchanged.
                throw;
            }
        }
        
        /// <summary>
        /// Creates a new document-version with the current API.
        /// </summary>
        /// <param name="filePath">The current filepath.</param>
        public static void CreateVersion(string filePath) {
            try {
                // When versioning is unsupported, the user is warned and no request file is
                // written.
                if ((VersionModeIsActive == false)) {
                    ControlExtension.ShowMsgBox(string.Format("Die aktuelle API unterstützt keine Versionierung.{0}Der Vorgang wird nun abgebrochen!", "\r\n".Repeat(2)), MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                }
                else {
                    CheckIfAPIIsRunning();
                    DateTime dt = DateTime.Now;
                    string dtFormat = dt.ToString("dd.MM.yyyy H_mm_ss_fff");
                    string responsePath = Path.Combine(TransFolderPathAPIResponse, string.Format("APICreateVersion-{0}", dtFormat));
                    try {
                        // The request holds only the document path and the response path.
                        File.WriteAllLines(Path.Combine(TransFolderPathAPI, string.Format("APICreateVersion-{0}", dtFormat)), new string[] {
                                    filePath,
                                    string.Concat("ResponseFilePath:", responsePath)});
                        // Waits are half those of a search: 60 seconds, or 240 for eAkte, doubled
                        // in debug mode.
                        int absoluteTimeout = ((Common.DebugModus == false) 
                                    ? (((ApiType != ApiKind.eAkte) 
                                            ? 60 : 240)) : (((ApiType != ApiKind.eAkte) 
                                            ? 120 : 480)));
                        // Unlike Search, the file path is handed to CheckResponseAPI as the third
                        // argument.
                        var checkResponse = CheckResponseAPI(responsePath, absoluteTimeout, filePath);
                        // The success message is shown only on a positive check; windream adds a
                        // hint about reaching earlier versions.
                        if ((checkResponse.Item1 == true)) {
                            string msgBoxText = string.Format("Es wurde eine neue Version angelegt.{0}Diese neue Version wird nun geöffnet.", "\r\n".Repeat(2));
                            if ((ApiType == ApiKind.windream)) {
                                msgBoxText = (msgBoxText + string.Format("{0}Hinweis:{1}Zum Öffnen vorheriger Versionen öffnen Sie bitte den Dateispeicherort und nutzen die windream-Funktionalitäten.", "\r\n".Repeat(2), "\r\n"));
                            }
                            ControlExtension.ShowMsgBox(msgBoxText);
                        }
                    }
                    catch (Exception ex) {
                        ProjectData.SetProjectError(ex);
                        if ((ex.Message == Timeoutmsg)) {
                            MiscellaneousExtension.Save(ex, "");
                            // Here the timeout message is always shown, regardless of the
                            // document.
                            ControlExtension.ShowMsgBox(string.Format("Eine neue Version konnte leider nicht angelegt werden!{0}Bitte wenden Sie sich an Ihren Administrator.", "\r\n".Repeat(2)));
                        }
                        else {
                            MiscellaneousExtension.Show(ex, "");
                        }
                        ProjectData.ClearProjectError();
                    }
                }
            }
            catch (Exception) {
                throw;
            }
        }
        
        /// <summary>
        /// Opens the Document with windreamAPI.
        /// </summary>
        /// <param name="filepath">The current filepath.</param>
        public static void OpenWithWindreamAPI(string filepath) {
            try {
                // For any other API this method does nothing.
                if ((ApiType == ApiKind.windream)) {
                    CheckIfAPIIsRunning();
                    DateTime dt = DateTime.Now;
                    string dtFormat = dt.ToString("dd.MM.yyyy H_mm_ss_fff");
                    string responsePath = Path.Combine(TransFolderPathAPIResponse, string.Format("APIOpen-{0}", dtFormat));
                    try {
                        File.WriteAllLines(Path.Combine(TransFolderPathAPI, string.Format("APIOpen-{0}", dtFormat)), new string[] {
                                    filepath,
                                    string.Concat("ResponseFilePath:", responsePath)});
                        // Inside this branch ApiType is windream, so the wait is 60 seconds, or
                        // 120 in debug mode.
                        int absoluteTimeout = ((Common.DebugModus == false) 
                                    ? (((ApiType != ApiKind.eAkte) 
                                            ? 60 : 240)) : (((ApiType != ApiKind.eAkte) 
                                            ? 120 : 480)));
                        // The response content is discarded; the call only waits until the
                        // response arrives or the wait times out.
                        _ = CheckResponseAPI(responsePath, absoluteTimeout, "");
                    }
                    catch (Exception ex) {
                        ProjectData.SetProjectError(ex);
                        if ((ex.Message == Timeoutmsg)) {
                            MiscellaneousExtension.Save(ex, "");
                            // The message names the document path that could not be opened.
                            ControlExtension.ShowMsgBox(string.Format("Das Dokument \'{0}\' konnte nicht geöffnet werden!{1}Bitte wenden Sie sich an Ihren Administrator.", filepath, "\r\n".Repeat(2)));
                        }
                        else {
                            MiscellaneousExtension.Show(ex, "");
                        }
                        ProjectData.ClearProjectError();
                    }
                }
            }
            catch (Exception) {
                // Exceptions raised outside the inner try are rethrown unchanged to the caller.
                throw;
            }
        }
    }
}
