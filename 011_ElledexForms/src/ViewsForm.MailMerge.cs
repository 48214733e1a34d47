/*
 * Opens the mail-merge window for the contacts shown in the grid, and collects dropped files or
 * mail IDs when a task view is dragged onto. The start handler blocks in offline mode unless
 * file-mode backup is active, and brings an existing window to the front instead of building a new
 * one. Otherwise it shows a wait form, gathers contact Oids and hands them with the visible grid
 * columns to a new form. The closed handler disposes and clears that field so the next click
 * builds a fresh window. The drag-enter handler resets three shared drag fields on every drag and
 * refills them from whichever data format is present.
 */
using OutlookHelper = Elledex.Core.OutlookHelper;
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraBars;
using DevExpress.XtraGrid;
using DevExpress.XtraGrid.Columns;
using Elledex.Core;
using Elledex.Core.Items;
using PGK.Extensions;

namespace Elledex.Forms;

public partial class ViewsForm
{
    private void BarButtonItemStartMailMerge_ItemClick(object sender, ItemClickEventArgs e)
    {
        try
        {
            if (Common.IsDocFolderOffline && !APIOI.FileModeBackupIsActive)
            {
                this.ShowMsgBox("Diese Funktion steht im Offlinemodus nicht zur Verfügung!{0}{0}Bitte überprüfen Sie Ihre Netzwerkverbindungen."
                    .FormatWith("\r\n"));
                return;
            }

            if (frmMailMerge.IsNotNull()
                && !frmMailMerge.IsDisposed)
            {
                try
                {
                    if (frmMailMerge.WindowState is FormWindowState.Minimized)
                    {
                        frmMailMerge.WindowState = FormWindowState.Maximized;
                    }

                    // TopMost is raised only around Show and Activate so the window jumps above
                    // other windows; the finally block drops it again even if activation throws.
                    frmMailMerge.TopMost = true;
                    frmMailMerge.Show();
                    frmMailMerge.Activate();
                }
                finally
                {
                    frmMailMerge.TopMost = false;
                }

                return;
            }

            DevExpress.XtraSplashScreen.SplashScreenManager.ShowForm(this, typeof(ProgressWaitForm),
                false, true, false);

            DevExpress.XtraSplashScreen.SplashScreenManager.Default?.SetWaitFormCaption(
                "Das Serienmail-Modul wird gestartet...");
            DevExpress.XtraSplashScreen.SplashScreenManager.Default?.SetWaitFormDescription(
                "Die Ladezeit ist von der Anzahl der ausgewählten Kontakten abhängig");
            DevExpress.XtraSplashScreen.SplashScreenManager.Default?.SendCommand(
                ProgressWaitForm.WaitFormCommand.ChangeVisibilityProgressbar, false);

            IEnumerable<int> tokens;
            // Checked rows win; with none checked, every row left after the grid's filter is used,
            // in grid order. The Select chain is deferred, so the casts run only when LoadContacts
            // enumerates the tokens.
            if (selection.SelectedCount > 0)
            {
                tokens = selection.Selection.Cast<object>()
                    .Select(r => (XPOContact)r).Select(x => x.Oid);
            }
            else
            {
                tokens = GridViewMain.DataController.GetAllFilteredAndSortedRows().Cast<object>()
                    .Select(r => (XPOContact)r).Select(x => x.Oid);
            }

            // A new form is built only when the field is null, which holds after the closed
            // handler has run.
            if (frmMailMerge.IsNull())
            {
                frmMailMerge = new MailMergeForm();
                frmMailMerge.LoadContacts(tokens);

                // The match is case-insensitive, so columns such as "CompanyId" or "companyID" are
                // left out while "Name" is kept.
                frmMailMerge.VisibleGridColumns = GridViewMain.VisibleColumns.Where(x =>
                        !x.FieldName.EndsWith("Id", StringComparison.OrdinalIgnoreCase))
                    .ToArray();
            }

            DevExpress.XtraSplashScreen.SplashScreenManager.CloseForm(false);
            frmMailMerge.Show();
        }
        catch (Exception ex)
        {
            // Closing the wait form here keeps it from staying on screen after a failure.
            DevExpress.XtraSplashScreen.SplashScreenManager.CloseForm(false);
            ex.Show();
        }
    }

    private void frmMailMerge_Closed(object sender, EventArgs e)
    {
        frmMailMerge?.Dispose();
        frmMailMerge = null;
    }

    private void GridControlMain_DragEnter(object sender, DragEventArgs e)
    {
        try
        {
            // Cleared at every drag start so data from an earlier drag is never reused.
            filenamesDragAndDrop = null;
            fileMoveDragAndDrop = false;

            entryIDsDragAndDrop = null;

            // Drops are accepted only in views whose ViewType name contains "Task"; all other
            // views switch AllowDrop off.
            if (Enum.GetName(typeof(ViewsForm.ViewType), FormViewType).Contains("Task"))
            {
                GridControlMain.AllowDrop = true;

                if (e.Data.GetDataPresent(DataFormats.FileDrop, false))
                {
                    // Dateipfade aus dem Drag-Vorgang extrahieren
                    filenamesDragAndDrop = new List<string>();
                    filenamesDragAndDrop.AddRange((string[])e.Data.GetData(DataFormats.FileDrop));

                    // KeyState 5 is the left mouse button (1) plus Shift (4), so the move flag is
                    // true only for exactly that combination.
                    fileMoveDragAndDrop = e.KeyState == 5; // shift is down
                    return;
                }

                if (e.Data.GetDataPresent("RenPrivateMessages"))
                {
                    // The entry IDs come from the current Outlook selection rather than from the
                    // drag data, and a proposed Move is turned into Copy.
                    entryIDsDragAndDrop =
                        OutlookHelper.OutlookController.GetMailEntryIdsListFromSelection(false);

                    if (e.Effect == DragDropEffects.Move)
                    {
                        e.Effect = DragDropEffects.Copy;
                    }

                    return;
                }

                // Other program sends data to Elledex, e.g. message out of outlook archive.
                if (e.Data.GetDataPresent("FileGroupDescriptor"))
                {
                    // The descriptor stream supplies the attachment name and FileContents supplies
                    // its bytes, which are written to a temp file in that name.
                    using (var responseStream = (Stream)e.Data.GetData("FileGroupDescriptor"))
                    {
                        // get filename of attachment
                        var filename = Documents.GetTempFileNameInDirectory(
                            GetFileName(responseStream).ToString());

                        // save attachment in filename
                        using (var ms = (MemoryStream)e.Data.GetData("FileContents", true))
                        {
                            filename = WriteFileFromMemoryStream(filename, ms);

                            // When writing yields no filename, the file list stays null.
                            if (filename.IsNotEmptyOrWhiteSpace())
                            {
                                filenamesDragAndDrop = new List<string>();
                                filenamesDragAndDrop.Add(filename);

                                fileMoveDragAndDrop = e.KeyState == 5; // shift is down
                            }
                        }
                    }

                    return;
                }
            }
            else
            {
                GridControlMain.AllowDrop = false;
            }
        }
        catch (Exception ex)
        {
            ex.Show();
        }
    }
}
