/*
 * Creates a document for an activity from a template, places it at a given or computed path, and
 * can open it and record it as an outgoing entry on the activity. The template's extension picks
 * the route: Word and Excel templates and PDF forms go to their own creation helpers, and any
 * other file is copied or moved to a temp file, tagged with the activity's IDs and moved to the
 * target. When the target is on the API drive, the file is built in a temp path first and then
 * handed over by a shared copy delegate, which also sets the Subject property of documents copied
 * from mail entries. A second method copies a template for a contact into the temp folder and
 * opens it without filing it anywhere.
 */
using Elledex.Core.Items;
using Elledex.Core.My;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Newtonsoft.Json.Linq;
using PGK.Extensions;
using Elledex.Contracts;
using System;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Windows.Forms;
namespace Elledex.Core
{
    public partial class Documents
    {
        /// <summary>
        /// Erstellt ein Dokument in einem Aktennachweis und fügt einen Eintrag an, wenn ein Text mitgegeben wird.
        /// </summary>
        /// <param name="activity">Aktenposition</param>
        /// <param name="options">Optionen für den Dateinamen.</param>
        /// <param name="openDocument">Wenn TRUE, dann wird das Dokument direkt nach dem Erstellen aufgerufen.</param>
        /// <param name="docPath">Kompletter Pfad des Dokuments.</param>
        /// <param name="moveDocument">True, damit das Dokument verschoben wird (nur zutreffend bei PDFs).</param>
        /// <param name="userName">gibt einen Benutzer mit</param>
        /// <param name="entryText">gibt einen Eintragstext mit</param>
        [PostSharp.Patterns.Diagnostics.Log()]
        public static (bool Result, string FilePath, ActivityEntry newEntry) CreateDocument( ActivityItem activity, FileNameOptions options, bool openDocument, MailItem mail = null, bool createActivityEntry = true, string docPath = null, bool moveDocument = false, string userName = "", string entryText = "")
        {
            // An empty docPath is built from the activity and the file name options. If that still
            // gives nothing, the method returns (false, "", null) before any file is touched.
            if (string.IsNullOrWhiteSpace(docPath)) docPath = CreateDocumentPath( activity, options);
            if (string.IsNullOrWhiteSpace(docPath)) return (false, "", null);

            // For paths ending in "ppl", opening is turned off when the license name matches the
            // given value or the lower-cased computer name starts or ends with "sn". The rest of
            // the flow runs as usual.
            if (docPath.ToLower().EndsWith("ppl"))
            {
                if (Common.OIConfig.LizenzName.ContainsEquivalenceTo("MUSTERKUNDE") || My.MyProject.Computer.Name.ToLower().StartsWith("sn") || My.MyProject.Computer.Name.ToLower().EndsWith("sn")) openDocument = false;
            }

            var oitaskID = ElledexIDs.GetOITaskID(activity);
            var templatePath = options.TemplatePath;
            var templateExtension = System.IO.Path.GetExtension(templatePath).ToUpper();

            // The property list built from the activity, options and user name is passed to the
            // Word, Excel and PDF helpers that fill the document.
            var propList = CreateDocumentPropList(activity, options, userName);

            // openDocumentInitial keeps the caller's request for the activate closure. AppName is
            // set by whichever branch opened the file and is read both by activate and by the
            // final ActivateDocument call.
            var openDocumentInitial = openDocument;
            string AppName = null;
            ActivityEntry newEntry = null;

            // activate runs only after an entry has been created. It skips Word and Excel. For
            // other applications, if nothing was opened or the activity's window handle can no
            // longer be activated, it activates by application name instead.
            var activate = new Action(delegate
            {
                // Falls was schief geht oder kein Dokument geöffnet wird, wird das Dokument direkt aktiviert.
                if (AppName != "winword" && AppName != "excel")
                {
                    if (!openDocumentInitial || !ActivateWindow(activity.Handle))
                    {
                        // Passt der Handle-Wert der Position nicht mehr, wird das Fenster mit dem Applikationsnamen aktiviert.
                        ActivateDocument(AppName);
                    }
                }
            });

            // actionCopy delivers a finished temp file to docPath. On the API drive, deleteSource
            // is passed to SendMailComplete. Elsewhere the file is moved with the third argument
            // true, and a missing result throws FileNotFoundException, which each caller turns
            // into a failed result.
            Action<string, bool> actionCopy = delegate (string tmpPath, bool deleteSource)
            {
                if (options.EntryToCopy != null)
                {
                    // The Subject property is overwritten only for documents copied from an
                    // Outlook or plain mail entry, and only when a subject is supplied.
                    if (options.EntryToCopy.Type == ActivityEntry.ActivityEntryType.OUTLOOK_MAIL || options.EntryToCopy.Type == ActivityEntry.ActivityEntryType.Mail)
                    {
                        if (!string.IsNullOrWhiteSpace(options.DocumentSubject)) ChangeOfficeDocumentProperty(tmpPath, "Subject", options.DocumentSubject);
                    }
                }
                if (APIOI.CheckIfAPIDrive(docPath))
                {
                    SendMailComplete(FileExtensions.CreateFileInfo(tmpPath), docPath, deleteSource);
                }
                else
                {
                    if (!FileExtensions.Move(FileExtensions.CreateFileInfo(tmpPath), docPath, true).Exists)
                    {
                        throw new FileNotFoundException("Es gab ein Problem beim Einfügen der Datei!", docPath);
                    }
                }
            };

            // The extension is compared in upper case, so a template named "Brief.dotx" gives
            // ".DOTX" and takes the Word branch.
            if (Strings.UCase(templateExtension) == ".DOT" || Strings.UCase(templateExtension) == ".DOTM" || Strings.UCase(templateExtension) == ".DOTX") // Word-Dokumente
            {
                // On the API drive, Word writes to a temp file in the target's directory with
                // opening disabled. actionCopy then delivers it and deletes the temp source.
                if (APIOI.CheckIfAPIDrive(docPath)) // nun auch für APIOI (abgenommen)
                {
                    string tmpPathWord = GetTempFileNameInDirectory(docPath);
                    // Word auf Server öffnen geht noch nicht - also erst auf lokale Festplatte Speichern - was die DeepDrive dann als Offline-Datei hochlädt
                    if (CreateWordDocument(templatePath, tmpPathWord, propList, false) == false) return (false, "", null);
                    try
                    {
                        actionCopy(tmpPathWord, true);
                    }
                    catch (Exception ex)
                    {
                        // A copy error is recorded and cleared at once, so the caller sees only
                        // the false result.
                        ProjectData.SetProjectError(ex);
                        ProjectData.ClearProjectError();
                        return (false, "", null);
                    }
                }
                else if (CreateWordDocument(templatePath, docPath, propList, openDocument) == false) return (false, "", null);

                // AppName "winword" makes activate skip its window logic. The final
                // ActivateDocument call still receives it.
                if (openDocument == true) AppName = "winword";
            }

            // Excel-Dokumente
            else if (Strings.UCase(templateExtension) == ".XLT" || Strings.UCase(templateExtension) == ".XLTM" || Strings.UCase(templateExtension) == ".XLTX")
            {
                // Excel uses the same temp-then-copy pattern as Word, with opening disabled for
                // the temp file.
                if (APIOI.CheckIfAPIDrive(docPath)) // nun auch für APIOI (abgenommen)
                {
                    var tmpPathExcel = GetTempFileNameInDirectory(docPath);
                    if (CreateExcelDocument(templatePath, tmpPathExcel, propList, false) == false) return (false, "", null);
                    try
                    {
                        actionCopy(tmpPathExcel, true);
                    }
                    catch (Exception ex)
                    {
                        ProjectData.SetProjectError(ex);
                        ProjectData.ClearProjectError();
                        return (false, "", null);
                    }
                }

                else if (CreateExcelDocument(templatePath, docPath, propList, openDocument) == false) return (false, "", null);

                if (openDocument == true) AppName = "excel";
            }
            // PDF-Formulare
            else if (Strings.UCase(templateExtension) == ".PDF")
            {
                // PDF forms also get the activity and moveDocument. This branch never sets
                // AppName, so it stays null for the final ActivateDocument call.
                if (APIOI.CheckIfAPIDrive(docPath)) // nun auch für APIOI (abgenommen)
                {
                    string tmpPathPDF = GetTempFileNameInDirectory(docPath);
                    if (CreatePDFDocument(templatePath, tmpPathPDF, propList, false, activity, moveDocument) == false) return (false, "", null);
                    try
                    {
                        actionCopy(tmpPathPDF, true);
                    }
                    catch (Exception ex)
                    {
                        ProjectData.SetProjectError(ex);
                        ProjectData.ClearProjectError();
                        return (false, "", null);
                    }
                }

                else if (CreatePDFDocument(templatePath, docPath, propList, openDocument, activity, moveDocument) == false) return (false, "", null);

            }

            // alle anderen Dokumententypen
            else
            {
                // tmpPath is declared outside the try so that the error dialog can show it.
                string tmpPath = null;
                try
                {
                    tmpPath = GetTempFileName(docPath);
                    // A template that already lies in the temp folder is used directly. Otherwise
                    // it is moved when moveDocument is set, or copied with a size comparison, and
                    // a missing result throws.
                    if (templatePath.Contains(System.IO.Path.GetTempPath()))
                        tmpPath = templatePath;
                    else
                    {
                        if (moveDocument)
                        {
                            if (FileExtensions.Move(FileExtensions.CreateFileInfo(templatePath), tmpPath).Exists == false) throw new System.IO.FileNotFoundException("Es gab ein Problem beim Einfügen der Datei!", docPath);
                        }
                        else if (FileExtensions.CopyToAndCompareSize(FileExtensions.CreateFileInfo(templatePath), tmpPath).Exists == false) throw new System.IO.FileNotFoundException("Es gab ein Problem beim Einfügen der Datei!", docPath);
                    }

                    // The activity's IDs are written into the temp file before it reaches its
                    // target, so the filed document carries them.
                    ElledexIDs.SetElledexIDs(tmpPath, ElledexIDs.GetElledexIDs(activity));
                    {
                        if (options.EntryToCopy is object)
                        {
                            if (options.EntryToCopy.Type == ActivityEntry.ActivityEntryType.OUTLOOK_MAIL || options.EntryToCopy.Type == ActivityEntry.ActivityEntryType.Mail)
                            {
                                if (!string.IsNullOrWhiteSpace(options.DocumentSubject)) ChangeOfficeDocumentProperty(tmpPath, "Subject", options.DocumentSubject);
                            }
                        }
                    }
                    if (APIOI.CheckIfAPIDrive(docPath))
                    {
                        // The source is deleted only when tmpPath is a copy made here, that is,
                        // when the template did not already come from the temp folder.
                        actionCopy(tmpPath, !templatePath.Contains(System.IO.Path.GetTempPath()));
                    }
                    else
                    {
                        // Outside the API drive, the temp file is moved to docPath without the
                        // extra true argument that actionCopy passes.
                        if (FileExtensions.Move(FileExtensions.CreateFileInfo(tmpPath), docPath).Exists == false) throw new System.IO.FileNotFoundException("Es gab ein Problem beim Einfügen der Datei!", docPath);
                    }

                    // öffnen wegen Datum nun bevorzugt auch lokal
                    if (openDocument == true)
                    {
                        // If docPath does not exist as a local file, it is opened through the
                        // SharePoint path lookup with errors suppressed. docPath is non-empty
                        // here, so AppName becomes an empty string.
                        if (!System.IO.File.Exists(docPath))
                        {
                            GetOrOpenSharePointPath(docPath, true, doNotShowErrors: true);
                            if (!string.IsNullOrWhiteSpace(docPath)) AppName = "";
                        }
                        else
                        {
                            // Otherwise the file is started through the shell. When a process
                            // object comes back, its name becomes AppName for activation.
                            using (Process testProc = Process.Start(docPath))
                            {
                                if (testProc is object)
                                    AppName = testProc.ProcessName;
                            }
                        }
                    }
                }
                catch (OperationCanceledException ex)
                {
                    // A cancellation fails quietly, with no dialog.
                    ProjectData.SetProjectError(ex);
                    ProjectData.ClearProjectError();
                    return (false, "", null);
                }
                catch (Exception ex)
                {
                    ProjectData.SetProjectError(ex);
                    // Any other exception is shown with docPath and tmpPath on separate lines
                    // before the method returns false.
                    MiscellaneousExtension.Show(ex, string.Format("DocPath: {0}{2}tmpPath: {1}", docPath, tmpPath, "\r\n"));
                    ProjectData.ClearProjectError();
                    return (false, "", null);
                }
            }
            // An outgoing entry is added, and activate runs, only when createActivityEntry is
            // true. The ActivateDocument call below runs either way.
            if (createActivityEntry)
            {
                newEntry = activity.ActivityEntries.AddNewDocument(ActivityEntry.ActivityEntryDirectionType.Outgoing, docPath);
                activate();
            }

            ActivateDocument(AppName);

            // newEntry stays null when no entry was requested.
            return (true, FilePath: docPath, newEntry);
        }

        /// <summary>
        /// Kopiert ein Schema nach TMP und öffnet es zum Ausfüllen.
        /// </summary>
        /// <param name="templatePath">Dokument-Pfad</param>
        /// <param name="contactItem">Kontakt</param>
        [PostSharp.Patterns.Diagnostics.Log()]
        public static bool CreateAndOpenDocument(string templatePath, ContactItem contactItem)
        {
            // The property list here comes from the contact alone. No target path, entry or ID
            // tagging is involved.
            var templateExtension = System.IO.Path.GetExtension(templatePath).ToUpper();
            var propList = CreateDocumentPropList(contactItem);
            if (Strings.UCase(templateExtension) == ".DOT" || Strings.UCase(templateExtension) == ".DOTM" || Strings.UCase(templateExtension) == ".DOTX")
            {
                CreateAndOpenWordDocument(templatePath, propList);
            }
            // Excel-Dokumente
            else if (Strings.UCase(templateExtension) == ".XLT" || Strings.UCase(templateExtension) == ".XLTM" || Strings.UCase(templateExtension) == ".XLTX")
            {
                CreateAndOpenExcelDocument(templatePath, propList);
            }
            // alle anderen Dokumententypen
            else
            {
                try
                {
                    // The temp path keeps the template's file name, passed through
                    // CheckFileExists, before the copy and the shell start.
                    var tmpPath = CheckFileExists(System.IO.Path.Combine(System.IO.Path.GetTempPath(), System.IO.Path.GetFileName(templatePath)));
                    System.IO.File.Copy(templatePath, tmpPath);
                    Process.Start(tmpPath);
                }
                catch (Exception ex)
                {
                    ProjectData.SetProjectError(ex);
                    MiscellaneousExtension.Show(ex, templatePath);
                    ProjectData.ClearProjectError();
                }
            }
            // Every path ends here with false. Errors in the copy branch reach the user only
            // through the dialog.
            return false;
        }
    }
}
