/*
 * Exports the filtered mail merge grid to a temporary Excel file and manages the attachment list.
 * After the send options validate, the export records the IDs of the contacts shown in the grid,
 * marks the merge as a list and passes the file to SaveActivity; any failure is logged and shown.
 */
using PGK.Extensions;
using DevExpress.XtraBars;
using Elledex.Core;
using Elledex.Core.Items;
using static PGK.Extensions.MiscellaneousExtension;
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraSplashScreen;

namespace Elledex.Forms
{
	public partial class MailMergeForm : DevExpress.XtraBars.Ribbon.RibbonForm
	{
		private void BarButtonItemExportList_ItemClick(object sender, ItemClickEventArgs e)
		{
			try
			{
				if (ValidateMailMergeSendOptions())
				{
					if ((eventItem is not null))
					{
						LoadViewMailMerge();
					}

					// Clearing first means the stored IDs reflect only this export, not earlier
					// ones.
					mailMergeSendOptions.SentContactIDs.Clear();
					var contactIds = mailMergeSendOptions.SentContactIDs.CastAs<List<string>>();
					// Only rows that pass the grid's current filter are taken, in their displayed
					// sort order.
					contactIds.AddRange(GridView1.DataController.GetAllFilteredAndSortedRows().Cast<object>().Select(item => item.CastAs<XPOContact>()).Select(contact => contact.ContactID));
					mailMergeSendOptions.MailMergeType = MailMergeType.List;
					GridView1.ClearGrouping();
					var gridOption = GridView1.OptionsPrint;
					gridOption.AutoWidth = false;
					gridOption.PrintSelectedRowsOnly = false;
					string xlsxFileName = Path.ChangeExtension(Path.GetTempFileName(), "xlsx");
					SplashScreenManager.ShowForm(this, typeof(ProgressWaitForm), true, true, false, 2000);
					SplashScreenManager.Default?.SendCommand(ProgressWaitForm.WaitFormCommand.ChangeVisibilityProgressbar, false);
					SplashScreenManager.Default?.SetWaitFormCaption("Dokument wird erzeugt...");

					GridControl1.ExportToXlsx(xlsxFileName);
					SaveActivity(false, xlsxFileName, true);
				}
			}
			catch (Exception ex)
			{
				WriteLog(ex.Message);
				ex.Show("");
			}
		}

		private void SimpleButtonAddAttachments_Click(object sender, EventArgs e)
		{
			if (OpenFileDialog1.ShowDialog() == DialogResult.OK)
			{
				// Each picked path is wrapped as a FileInfo and merged into the attachments with
				// AddRangeUnique.
				mailMergeSendOptions.Attachments.AddRangeUnique(OpenFileDialog1.FileNames.Select(item => new FileInfo(item)));
			}
		}

		private void SimpleButtonRemoveAttachment_Click(object sender, EventArgs e)
		{
			// The selected list box item is cast to FileInfo, so the list box must hold FileInfo
			// objects.
			mailMergeSendOptions.Attachments.Remove((FileInfo)AttachmentsListBoxControl.SelectedItem);
		}
	}
}
