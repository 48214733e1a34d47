/*
 * Runs the mail merge for this form and keeps the form in step with it. SnapEmailServer does the
 * work in a background task, and one of three jobs runs: sending mails, writing one merged
 * document, or setting categories. SendMailAsync and SaveLayoutAsync call SetEmailOption and then
 * InitMailMergeProcess to fill the shared mailMergeSendOptions before the server reads it. Log
 * lines go back to the UI thread through the captured SynchronizationContext, and progress steps
 * go to the ProgressWaitForm shown by SplashScreenManager. Helpers keep the grid matched to the
 * Snap options and build the activity item stored in mailMergeSendOptions.Activity.
 */
using PGK.Extensions;
using DevExpress.Skins;
using DevExpress.Snap.Core.API;
using DevExpress.Snap.Core.Options;
using DevExpress.Utils;
using DevExpress.Utils.Controls;
using DevExpress.Utils.Internal;
using DevExpress.XtraBars;
using DevExpress.XtraBars.Docking2010;
using DevExpress.XtraGrid;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Grid;
using DevExpress.XtraRichEdit.API.Native;
using DevExpress.XtraSplashScreen;
using Elledex.Core;
using static Elledex.Core.Configuration.Config.OutlookConfig;
using static Elledex.Core.Documents;
using Elledex.Core.Items;
using static Elledex.Core.Items.MasterData;
using Elledex.Core.Items.Properties;
using System;
using System.ComponentModel;
using System.IO;
using System.Linq;
using System.Reactive.Linq;
using System.Threading;
using System.Threading.Tasks;
using System.Windows.Forms;
using System.Xml.Serialization;
using Elledex.SearchEngine;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using PostSharp.Patterns.Diagnostics;

namespace Elledex.Forms
{
    public partial class MailMergeForm : DevExpress.XtraBars.Ribbon.RibbonForm
    {
        [Log]
        private void SnapControl1_KeyDown(object sender, KeyEventArgs e)
        {
            // F7 spell-checks the Snap editor only when a global spell checker exists; any
            // exception from the check is logged through Save and does not leave the key handler.
            if (e.KeyCode == Keys.F7 && SpellChecker.SpellcheckerGlobal.IsNotNull())
            {
                try
                {
                    // The global is copied to a local and called with ?., so the call does not
                    // throw if the global becomes null after the check above.
                    var refSpellChecker = SpellChecker.SpellcheckerGlobal;
                    refSpellChecker?.Check(SnapControl1);
                }
                catch (Exception ex)
                {
                    ex.Save();
                }
            }
        }

        [Log]
        internal async Task SendMailAsync(ItemClickEventArgs e)
        {
            // When TaskStart returns false, the method returns before it touches the cursor or the
            // splash form, so there is nothing to reset.
            if (!taskRunner.TaskStart())
                return;

            this.UseWaitCursor = true;
            // The UI context is captured here, on the calling thread, because the action runs
            // inside the task runner and ObserveOn needs this context to post log lines back to
            // the form.
            var syncContext = SynchronizationContext.Current;
            try
            {
                var mailMergeServer = new SnapEmailServer();
                this.Cursor = Cursors.WaitCursor;
                SetEmailOption();
                InitMailMergeProcess();
                // Any splash form still open is closed first so the progress form can be shown in
                // its place (none open is no error).
                SplashScreenManager.CloseForm(false);
                SplashScreenManager.ShowForm(typeof(ProgressWaitForm), true, true);

                await taskRunner.RunInTask(
                    action: ct =>
                    {
                        // Each processed item moves the progress bar one step. The visibility
                        // check and the empty catch stop a progress form that is missing or closed
                        // from failing the merge. Both using blocks dispose their subscriptions
                        // when MailMerge returns or throws.
                        using (mailMergeServer.ItemProcessed
                                   .Subscribe(_ =>
                                   {
                                       try
                                       {
                                           if (SplashScreenManager.Default?.IsSplashFormVisible ?? false)
                                               SplashScreenManager.Default?.SendCommand(
                                                   ProgressWaitForm.WaitFormCommand.PerformStepProgressBar, 1);
                                       }
                                       catch (Exception)
                                       {
                                       }
                                   }))
                        using (mailMergeServer
                                   .Logger
                                   .ObserveOn(syncContext)
                                   .Subscribe(LogMailMergeMessage))
                        {
                            // TestModus is set to false here, so this run always does a real send
                            // whatever the option held before.
                            mailMergeSendOptions.TestModus = false;
                            // The task runner's cancellation token is passed through, and
                            // CancelTask fires it through taskRunner.Cancel.
                            mailMergeServer.MailMerge(mailMergeSendOptions, ct);
                        }
                    },
                    completed: x =>
                    {
                        // The completed and cancelled callbacks reset the cursor themselves; the
                        // finally block below resets it a second time.
                        this.UseWaitCursor = false;
                        this.Cursor = Cursors.Default;
                        SplashScreenManager.CloseForm(true);
                    },
                    error: x =>
                    {
                        // Logs and closes the progress form; the cursor is reset by the finally block below.
                        x.Save();
                        SplashScreenManager.CloseForm(true);
                    },
                    cancelled: () =>
                    {
                        this.UseWaitCursor = false;
                        this.Cursor = Cursors.Default;
                        SplashScreenManager.CloseForm(true);
                    },
                    title: "Mailservice",
                    text: "...E-Mails werden zum Versenden vorbereitet...",
                    owner: this);
            }
            catch (Exception ex)
            {
                // Exceptions thrown outside the runner's callbacks, for example during setup, are
                // logged here. The cursor and the progress form are reset, and then the form is
                // closed.
                ex.Save();
                this.UseWaitCursor = false;
                this.Cursor = Cursors.Default;
                SplashScreenManager.CloseForm(true);
                Close();
            }
            finally
            {
                // Runs after success, error and cancel alike, so the error callback, which does
                // not touch the cursor, still ends with the default cursor.
                this.Cursor = Cursors.Default;
                this.UseWaitCursor = false;
            }
        }

        /// <summary>
        /// Merges the letter with the listed contacts into one document, saved where the user says: the merge
        /// that "Serienmail senden" sends as mails.
        /// </summary>
        private async void BarButtonItemStartMailMergeDocument_ItemClick(object sender, ItemClickEventArgs e)
        {
            using var dialog = new SaveFileDialog { Filter = "Word-Dokument (*.docx)|*.docx", FileName = "Serienbrief.docx" };
            // The condition short-circuits, so the save dialog is shown only after TaskStart has
            // returned true.
            if (!taskRunner.TaskStart() || dialog.ShowDialog(this) != DialogResult.OK)
                return;
            // Only InitMailMergeProcess prepares the options on this path; SetEmailOption is not
            // called.
            InitMailMergeProcess();
            var fileName = dialog.FileName;
            var syncContext = SynchronizationContext.Current;
            // The using declaration disposes the server when the method ends, which is after the
            // awaited run has finished.
            using var mailMergeServer = new SnapEmailServer();
            await taskRunner.RunInTask(
                action: ct =>
                {
                    // No progress form is used on this path. Only log lines are observed, and
                    // errors are shown with Show instead of being saved.
                    using (mailMergeServer.Logger.ObserveOn(syncContext).Subscribe(LogMailMergeMessage))
                        mailMergeServer.MailMergeDocument(mailMergeSendOptions, fileName, ct);
                },
                completed: x => WriteLog($"Seriendokument gespeichert: {fileName}"),
                error: x => x.Show(),
                owner: this);
        }

        [Log]
        internal async Task SaveLayoutAsync(ItemClickEventArgs e)
        {
            try
            {
                // Prepares the options the same way as sending, but the server call is
                // SetCategories and its log lines go to LogCategoriesMessage.
                SetEmailOption();
                InitMailMergeProcess();
                SplashScreenManager.CloseForm(true);
                SplashScreenManager.ShowForm(typeof(ProgressWaitForm), true, true);
                var mailMergeService = new SnapEmailServer();
                var syncContext = SynchronizationContext.Current;
                await taskRunner.RunInTask(
                    action: ct =>
                    {
                        // Each processed item sends one progress step. There is no visibility
                        // check and no catch here, unlike the send path.
                        using (mailMergeService.ItemProcessed
                                   .Subscribe(_ => SplashScreenManager.Default?.SendCommand(ProgressWaitForm.WaitFormCommand.PerformStepProgressBar, 1)))
                        using (mailMergeService
                                   .Logger
                                   .ObserveOn(syncContext).Subscribe(LogCategoriesMessage))
                        {
                            mailMergeSendOptions.TestModus = false;
                            mailMergeService.SetCategories(mailMergeSendOptions, ct);
                        }
                    },
                    completed: x =>
                    {
                        SplashScreenManager.CloseForm(true);
                    },
                    error: x =>
                    {
                        x.Save();
                        SplashScreenManager.CloseForm(true);
                    },
                    cancelled: () =>
                    {
                        SplashScreenManager.CloseForm(true);
                    },
                    title: "Editorservice",
                    text: "...starte die Anwendung Word. Dies kann einen kurzen Moment dauern...",
                    owner: this);
            }
            catch (Exception ex)
            {
                // The cursor is not reset here, because this method never sets the wait cursor.
                ex.Save();
                SplashScreenManager.CloseForm(true);
                Close();
            }
        }

        private void OnOptionChanged(BaseOptionChangedEventArgs args)
        {
            // Reacts only to the option names SortingBindings and FilterString; changes to any
            // other option are ignored.
            switch (args.Name)
            {
                case "SortingBindings":
                    {
                        // notSorting guards against re-entry. While the grid's sort info is being
                        // replaced, a SortingBindings change raised again during ClearAndAddRange
                        // is skipped. The finally block clears the flag even if the copy throws.
                        if (!notSorting)
                        {
                            try
                            {
                                notSorting = true;
                                GridView1.SortInfo.ClearAndAddRange(SnapControl1.Options.SnapMailMergeVisualOptions
                                    .Sorting);
                            }
                            finally
                            {
                                notSorting = false;
                            }
                        }

                        break;
                    }

                case "FilterString":
                    {
                        // Filter changes are ignored while a task runs. The grid is written only
                        // when the string differs, so the same filter is not applied twice.
                        if (!taskRunner.IsRunning && GridView1.ActiveFilterString != (string)args.NewValue)
                            GridView1.ActiveFilterString = Conversions.ToString(args.NewValue);
                        break;
                    }
            }
        }

        private void ShowColumn(GridColumn x)
        {
            // Reuses the grid column that has the same field name if one exists and otherwise adds
            // one, so a field is never added twice.
            var refColumn = GridView1.Columns.ColumnByFieldName(x.FieldName);

            if (refColumn.IsNull())
                refColumn = GridView1.Columns.AddField(x.FieldName);


            refColumn.Visible = true;
        }

        private void AddContactById(string id)
        {
            // IDs that return no contact are skipped without an error.
            var refContact = UnitOfWork1.GetContactByContactID(id);
            if (refContact.IsNotNull())
                XpCollectionContacts.Add(refContact);
        }

        private void CancelTask()
        {
            // Cancels the token passed to the running action in the send, document and category
            // runs.
            taskRunner.Cancel();

        }

        private void LogMailMergeMessage(string x)
        {
            WriteLog(x);
        }

        private void LogCategoriesMessage(string x)
        {
            WriteLog(x);
        }

        private void LogSendMessage(string x)
        {
            WriteLog(x);
        }

        private void LoadDocumentFromBar(BarItem x)
        {
            try
            {
                // The current grid filter is saved in currFilter before loading a new document. A
                // Tag that is not a string passes null as the path.
                currFilter = GridView1.ActiveFilterString;
                SnapControl1.LoadDocument(x.Tag as string);

            }
            catch (Exception ex)
            {
                ex.Show();
            }
        }

        private void InsertDocumentFromBar(BarItem x)
        {
            try
            {
                // Saves the filter the same way as loading does, before the document at the Tag
                // path is inserted.
                currFilter = GridView1.ActiveFilterString;
                InsertDocument(x.Tag as string);
            }
            catch (Exception ex)
            {
                ex.Show();
            }
        }

        /// <summary>
        /// Builds the activity item that records a bulk send. Returns false when no item can be
        /// created or the user cancels the data dialog, and returns true once the item is stored in
        /// mailMergeSendOptions.Activity.
        /// </summary>
        private bool CreateActivityFromEvent()
        {
            var refEvent = eventItem;
            string branchName = refEvent?.Branch?.Name ?? "";
            // The folder is looked up only when the event has a branch: it is the first task
            // folder of type 53 whose tidied display name equals the tidied branch name. With no
            // branch or no match, CreateActivityItem gets a null path.
            OLFolderConfig refTaskFolderConfig = StringExtensions.IsNotEmpty(branchName)
                ? Elledex.Core.Common.OIConfig.GetWorkingTaskFolders().FirstOrDefault(folder => folder.FolderType == 53 && folder.FolderDisplayName.TidyUp() == branchName.TidyUp())
                : null;
            var actItem = ActivityFormController.CreateActivityItem(refTaskFolderConfig?.FolderPath);
            if (actItem.IsNull())
                return false;
            actItem.BeginEdit();
            actItem.Index.BeginEdit();

            // The "Serienversand" subject supplies default values for Index2 to Index6 and the
            // status. Index1 takes the branch name, or else the existing Index1, or else the
            // subject's default; for example, an empty branch and an empty Index1 give
            // indexItem.Index1.DefaultValue. Without this subject, the status is taken from
            // GetStatus(2).
            var indexItem = Elledex.Core.Common.MDB.Subjects.FirstOrDefault(x => x.Name.EquivalentTo("Serienversand"));
            if (indexItem.IsNotNull())
            {
                actItem.Index.Index1 = StringExtensions.IfEmpty(branchName, StringExtensions.IfEmpty(actItem.Index.Index1, indexItem.Index1.DefaultValue));
                actItem.Index.Index2 = indexItem.Index2.DefaultValue;
                actItem.Index.Index3 = indexItem.Index3.DefaultValue;
                actItem.Index.Index4 = indexItem.Index4.DefaultValue;
                actItem.Index.Index5 = indexItem.Index5.DefaultValue;
                actItem.Index.Index6 = indexItem.Index6.DefaultValue;
                actItem.Status = Elledex.Core.Common.MDB.GetStatus(indexItem.Status);
            }
            else
                actItem.Status = Elledex.Core.Common.MDB.GetStatus(2);

            // A positive IndexIsFirma picks the property that gets "Serienversand"; for example, 3
            // sets Index3. The contact's company name gets the same text.
            if (Elledex.Core.Common.OIConfig.Documents.IndexIsFirma > 0)
            {
                actItem.Index.SetPropertyValue($"Index{Elledex.Core.Common.OIConfig.Documents.IndexIsFirma}", "Serienversand");
                actItem.ContactItem.CompanyName = "Serienversand";
            }
            actItem.Subject = $"{"Serienversand"}: {mailMergeSendOptions.Subject}";

            // read all IsDocPath and set property Indexn from fileNameOptions
            foreach (var doc in Elledex.Core.Common.OIConfig.Documents.Index.Where(x => x.IsDocPath))
            {
                // Only the first doc-path index that is still empty opens the dialog, and the
                // break stops the loop there, so the dialog is shown at most once.
                if (actItem.Index.GetPropertyValueAsString($"Index{doc.Index}").IsEmpty())
                {
                    var fileNameOptions = FileNameOptions.Create(actItem, Microsoft.VisualBasic.DateAndTime.Now, "test.txt");

                    using (var fileCreationForm = new FileCreationForm { FileNameOptions = fileNameOptions })
                    {
                        fileCreationForm.IgnoreConfig = true;
                        fileCreationForm.AskUseforAllFiles = false;
                        fileCreationForm.HideFileNameAndSubject = true;
                        fileCreationForm.LayoutControlItemCheckMarked.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never;
                        fileCreationForm.Text = "Vorgangsdaten";
                        if (fileCreationForm.ShowDialog(this) == DialogResult.Cancel)
                        {
                            return false;
                        }

                        // All six index values are copied back from the dialog's options and
                        // overwrite the values set above.
                        for (var i = 1; i <= 6; i += 1)
                            actItem.Index.SetPropertyValue($"Index{i}", fileNameOptions.GetPropertyValueAsString($"Index{i}"));
                        if (fileNameOptions.Contact.IsNotNull())
                            actItem.ContactItem = fileNameOptions.Contact;
                    }

                    break;
                }
            }

            // A status that maps to Outlook's completed state marks the activity done: 100 percent
            // and a completion date of now.
            if (actItem.Status?.OutlookStatus == (int)Microsoft.Office.Interop.Outlook.OlTaskStatus.olTaskComplete)
            {
                actItem.PercentComplete = 100;
                actItem.DateCompleted = Microsoft.VisualBasic.DateAndTime.Now;
                actItem.Complete = true;
            }
            // Both the start date and the due date are set to the current time.
            actItem.StartDate = Microsoft.VisualBasic.DateAndTime.Now;
            actItem.DueDate = Microsoft.VisualBasic.DateAndTime.Now;

            mailMergeSendOptions.Activity = actItem;
            return true;
        }
    }
}
