/*
 * Runs the start of a mail merge from the form: it checks the send options, prepares progress and
 * template data, copies editor values into the shared mailMergeSendOptions and files a document
 * produced by the mailing with its activity. The click handler runs validation first and awaits
 * SendMailAsync only when it passes. Validation clears grid sorting and grouping, so rows read
 * afterwards from the grid follow the grid's filter and data order.
 */
using PGK.Extensions;
using System;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Data;
using DevExpress.Snap.Core.API;
using DevExpress.Snap.Core.Native.Data;
using DevExpress.Snap.Extensions.UI;
using DevExpress.Utils;
using DevExpress.XtraEditors.DXErrorProvider;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Base;
using DevExpress.XtraSplashScreen;
using Elledex.Core;
using Elledex.Core.Items;

namespace Elledex.Forms
{
    public partial class MailMergeForm
    {
        private void GridView1_RowCountChanged(object sender, EventArgs e)
        {
            // DataRowCount counts only data rows left after filtering, so 3 matching contacts show
            // "Elemente: 3".
            BarStaticItemCount.Caption = "Elemente: {0}".FormatWith(GridView1.DataRowCount);
        }

        private bool ValidateMailMergeSendOptions()
        {
            bool returnValue;
            // The result of ValidateChildren is ignored; the checks below alone decide the return
            // value.
            ValidateChildren();
            if (SubjectMRUEdit.Text.IsEmptyOrWhiteSpace())
            {
                this.ShowMsgBox("Sie haben noch keinen Betreff eingegeben!");
                SubjectMRUEdit.Focus();

                returnValue = false;
            }
            else if (!CreateActivityFromEvent())
            {
                // CreateActivityFromEvent runs only when the subject is filled, and its false
                // result blocks the start.
                this.ShowMsgBox("Es wurden nicht alle benötigten Vorgangsdaten eingegeben!");

                returnValue = false;
            }
            else
            {
                if (SnapControl1.Options.SnapMailMergeVisualOptions.DataSourceName.IsNullOrEmpty())
                {
                    this.ShowMsgBox("Sie haben keine Datenquelle angegeben! Es wird die Standarddatenquelle genutzt.");
                    // The message only informs; the default name is set and validation still
                    // succeeds.
                    SnapControl1.Options.SnapMailMergeVisualOptions.DataSourceName = DefaultDataSourceName;
                }
                // Merge sorting, the merge record index and grid sorting and grouping are all
                // reset, so the merge begins at record 0 in unsorted grid order.
                SnapControl1.Options.SnapMailMergeVisualOptions.Sorting.Clear();
                SnapControl1.Options.SnapMailMergeVisualOptions.CurrentRecordIndex = 0;
                GridView1.ClearSorting();
                GridView1.ClearGrouping();
                returnValue = true;
            }

            return returnValue;
        }

        private void InitMailMergeProcess()
        {
            SplashScreenManager.Default?.SendCommand(ProgressWaitForm.WaitFormCommand.ResetProgressBar, null);
            // The maximum uses the filtered row count, the same rows whose contact Oids are
            // collected below.
            SplashScreenManager.Default?.SendCommand(ProgressWaitForm.WaitFormCommand.SetProgressBarMaxValue, GridView1.DataRowCount);
            SplashScreenManager.Default?.SendCommand(ProgressWaitForm.WaitFormCommand.SetCancelAction, new Action(CancelTask));
            MemoEdit1.Text = "";
            // GetTempFileName returns a path such as tmpAB12.tmp; ChangeExtension turns it into
            // tmpAB12.snx, where the current Snap document is saved.
            mailMergeSendOptions.TemplateFileName = Path.ChangeExtension(Path.GetTempFileName(), ".snx");
            SnapControl1.Document.SaveDocument(mailMergeSendOptions.TemplateFileName);
            // Every filtered row is cast to XPOContact, so a row of another type throws
            // InvalidCastException; Oids keep the grid's row order.
            mailMergeSendOptions.SetContactOids(GridView1.DataController.GetAllFilteredAndSortedRows().Cast<object>().Select(p => (XPOContact)p).Select(p => p.Oid));
        }
    
        /// <summary>The send options from the editors: subject, category, account, sender, test address, where sent mails go.</summary>
        private void SetEmailOption()
        {
            mailMergeSendOptions.Subject = SubjectMRUEdit.Text;
            mailMergeSendOptions.ContactCategory = ContactCategoryMRUEdit.Text;
            mailMergeSendOptions.AccountName = AccountComboBoxEdit.Text;
            mailMergeSendOptions.SentOnBehalfOfName = SentOnBehalfOfNameMRUEdit.Text;
            mailMergeSendOptions.TestEmailAddress = TestEmailAddressMRUEdit.Text;
            // When EditValue is not a SaveSentMessageFolderOption, for example null, the earlier
            // option stays.
            if (SaveSentMessageFolderOptionImageComboBoxEdit.EditValue is SaveSentMessageFolderOption option)
                mailMergeSendOptions.SaveSentMessageFolderOption = option;
        }

        /// <summary>
        /// Files the document the mailing made (the exported list) with its activity and saves the
        /// activity: an incoming or outgoing entry; with fileMove the file moves into the activity's
        /// document folder first.
        /// </summary>
        private void SaveActivity(bool incoming, string filePath, bool fileMove)
        {
            // The finally block closes the splash form after the early return and after
            // exceptions, which still propagate.
            try
            {
                var activity = mailMergeSendOptions.Activity;
                // Nothing is filed without an activity, a path or an existing file.
                if (activity == null || filePath.IsEmpty() || !File.Exists(filePath))
                    return;
                if (fileMove)
                    filePath = ActivityFormController.FileDocument(activity, filePath, true);
                var entry = activity.ActivityEntries.AddNewDocument(incoming ? ActivityEntry.ActivityEntryDirectionType.Incoming : ActivityEntry.ActivityEntryDirectionType.Outgoing, filePath);
                entry.CreationTime = DateTime.Now;
                entry.User = Common.Benutzer;
                entry.Subject = activity.Subject;
                // The new entry is stored only through this save of the whole activity.
                Elledex.Core.OutlookHelper.OutlookController.SaveActivityItem(activity);
            }
            finally
            {
                SplashScreenManager.CloseForm(false);
            }
        }

        /// <summary>Starts the mailing once the options are complete.</summary>
        private async void StartMailMergeBarButtonItem_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            // In this async void handler, exceptions from SendMailAsync surface on the UI thread
            // instead of in a returned task.
            if (ValidateMailMergeSendOptions())
                await SendMailAsync(e);
        }
}
}
