/*
 * Handles the activity view's actions for changing activity entries, sending status mails, keeping
 * history entries filtered out and opening an entry on double-click. Both ribbon handlers copy and
 * then empty the shared entryIDsToChange list, pass each ID or selected row to a helper object's
 * per-item method, and always end by clicking the selection-clear button, even after an error.
 */
using DevExpress.XtraBars;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraSplashScreen;
using Elledex.Core;
using Elledex.Core.Items;
using PGK.Extensions;
using System;
using System.Collections.Generic;
using System.Linq;

namespace Elledex.Forms
{
	public partial class ViewsForm : RibbonForm
	{
		private void BarButtonItemChangeActivities_ItemClick(object sender, ItemClickEventArgs e)
		{
			try
			{
				var idCollector = new ViewsForm.ActivityIdCollector();
				idCollector.Form = this;
				PopupMenuActivities.HidePopup();
				idCollector.Ids = new List<string>();
				// The list is copied and emptied before any per-ID work, so it is already empty if
				// a later step fails.
				string[] entryIDsToChangeArray = entryIDsToChange.ToArray();
				entryIDsToChange.Clear();
				EnumerableExtensions.ForEach(entryIDsToChangeArray, new Action<string>(idCollector.Collect));
				string[] taskIds = idCollector.Ids.ToArray();
				// With no collected IDs, no dialog opens, but the finally block still clears the
				// selection.
				if (taskIds.Any())
				{
					ItemChangerForm itemChangerForm = new ItemChangerForm();
					try
					{
						itemChangerForm.OITaskIDs.AddRange(taskIds);
						// For three IDs the caption reads "3 Vorgänge".
						itemChangerForm.BarStaticItemFilter.Caption = "{0} Vorgänge".FormatWith(new object[] {
							taskIds.Count().ToString()
						});
						itemChangerForm.ShowDialog();
					}
					finally
					{
						if (itemChangerForm != null) ((IDisposable)itemChangerForm).Dispose();
					}
				}
			}
			catch (Exception ex)
			{
				MiscellaneousExtension.Show(ex, "");
			}
			finally
			{
				BarButtonItemSelectionClear.PerformClick();
			}
		}

		private void BarButtonItemSendStatusMails_ItemClick(object sender, ItemClickEventArgs e)
		{
			try
			{
				var statusMailContext = new ViewsForm.StatusMailContext();
				statusMailContext.Form = this;
				PopupMenuActivities.HidePopup();
				string[] entryIds = entryIDsToChange.ToArray();
				entryIDsToChange.Clear();
				// When grid rows are selected, their IDs replace the queued IDs; otherwise the
				// copied list is used.
				if (selection?.SelectedCount > 0)
				{
					var selectedIdsCollector = new ViewsForm.SelectedIdsCollector();
					selectedIdsCollector.Context = statusMailContext;
					object[] selectedRowHandlers = selection.Selection.ToArray();
					selectedIdsCollector.Ids = new List<string>();
					EnumerableExtensions.ForEach(selectedRowHandlers, new Action<object>(selectedIdsCollector.Collect));
					entryIds = selectedIdsCollector.Ids.ToArray();
				}
				statusMailContext.Recipients = Elledex.Core.Inputbox.Prompt("Bitte geben Sie eine E-Mail-Adresse (mehrere mit Semikolon getrennt) ein, an die die Statusmails automatische versandt werden soll(en).", "Statusmail(s) senden", Elledex.Core.Common.BenutzerAbs.EMail, this, false);
				// Empty or whitespace input sends nothing.
				if (!statusMailContext.Recipients.IsEmptyOrWhiteSpace())
				{
					SplashScreenManager.ShowForm(this, typeof(ProgressWaitForm), false, true, false);
					SplashScreenManager.Default?.SendCommand(ProgressWaitForm.WaitFormCommand.ResetProgressBar, null);
					// The progress bar maximum is set to the number of entries about to be
					// processed.
					SplashScreenManager.Default?.SendCommand(ProgressWaitForm.WaitFormCommand.SetProgressBarMaxValue, entryIds.Count());
					SplashScreenManager.Default?.SetWaitFormCaption("Statusmails werden vorbereitet...");
					EnumerableExtensions.ForEach(entryIds, new Action<string>(statusMailContext.SendStatusMail));
					// Called once, only after SendStatusMail has run for every entry.
					MailItemController.SendAllStatusMails();
				}
			}
			catch (Exception ex)
			{
				MiscellaneousExtension.Show(ex, "");
			}
			finally
			{
				Common.GCCollect(0);
				// Runs whether sending succeeded, was skipped or threw.
				this.RunInUIThread(new Action(DelegateCache.ContactSelectors.FinishStatusMails));
				BarButtonItemSelectionClear.PerformClick();
			}
		}

		private void ActivityEntriesGridView_ColumnFilterChanged(object sender, EventArgs e)
		{
			try
			{
				// With a FieldName of Type this yields "Type <> 'History'".
				string strFilter = "{0} <> '{1}'".FormatWith(new object[] {
					colType.FieldName,
					ActivityEntry.ActivityEntryType.History.ToString()
				});
				// The non-short-circuit & evaluates all three parts, so the user lookup runs even
				// when HideHistory is false. The filter is set only when it differs from the
				// current one, and any exception here is ignored.
				if (Common.OIConfig.HideHistory & !Common.MDB.GetUserFromName(Common.Benutzer).AdminModus & !string.Equals(colType.FilterInfo.FilterString ?? string.Empty, strFilter))
				{
					colType.FilterInfo = new ColumnFilterInfo(strFilter);
					ActivityEntriesGridView.ActiveFilterEnabled = true;
				}
			}
			catch (Exception)
			{
			}
		}

		private void ActivityEntriesGridView_DoubleClick(object sender, EventArgs e)
		{
			// Any pending preview is cancelled and the preview unloaded before the entry opens.
			throttlePreview.Cancel();
			PreviewControl1.Unload();
			Utils.OpenActivityEntry(ActivityEntriesGridView, null);
		}
	}
}
