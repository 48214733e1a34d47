using System;
using System.Data;
using System.Linq;
using System.Threading.Tasks;
using System.Windows.Forms;
using DevExpress.Data;
using Microsoft.VisualBasic;
using PGK.Extensions;
using Elledex.Core;

namespace Elledex.Forms
{
	public partial class AppointmentViewsForm : DevExpress.XtraBars.Ribbon.RibbonForm
	{
		private void ShowRowCount()
		{
			string strStandTime;
			DateTime dtStandTime;

			try
			{
				dtStandTime = DateAndTime.Now;
				strStandTime = dtStandTime.ToShortTimeString();
				if (Common.TblAppointmentsLastRefresh is object)
				{
					dtStandTime = Common.TblAppointmentsLastRefresh.Value;
					strStandTime = dtStandTime.ToShortTimeString();
				}

				BarStaticItemsCount.Caption = "Elemente:  {0} - Stand (Uhrzeit): {1}".FormatWith(this.GridViewTermine.DataRowCount.ToString(), strStandTime);
				CheckIfCountOF();
			}
			catch (Exception ex)
			{
			}

		}

		private string[] GetEntryIDsFromGridView()
		{
			var pSortInfo = GridViewTermine.SortInfo.ToArray();

			try
			{
				GridViewTermine.BeginSort();
				GridViewTermine.ClearSorting();
				GridViewTermine.SortInfo.Add(this.colFolderPathName, ColumnSortOrder.Ascending);
				GridViewTermine.EndSort();
				if (GridControlAppointment.DataSource == RealTimeSource1)
				{
					return GridViewTermine.DataController.GetAllFilteredAndSortedRows().Cast<object>()
					   .Select(row => (RealTimeProxyForObject)row)
					   .Select(row => (string)row["EntryID"])
					   .IgnoreNulls()
					   .ToArray();
				}
				else
				{
					return GridViewTermine.DataController.GetAllFilteredAndSortedRows().Cast<object>()
					   .Select(row => (DataRowView)row)
					   .Select(rowView => (string)rowView["EntryID"])
					   .IgnoreNulls()
				
				.ToArray();

				}
			}
			finally
			{
				GridViewTermine.BeginSort();
				GridViewTermine.SortInfo.ClearAndAddRange(pSortInfo);
				GridViewTermine.EndSort();
			}

		}

		private async void MarkAppointments(Elledex.Enums.TerminAbrechnungsStatus status, bool force = false)
		{
			string[] entryIds;
			if (force)
				entryIds = GetEntryIDsFromGridView();
			else
			{
				// The rows are the real-time source's (no data rows): their EntryID by name.
				entryIds = GridViewTermine.GetSelectedRows().Select(index => Convert.ToString(GridViewTermine.GetRowCellValue(index, "EntryID"))).ToArray();
			}

			if (!force)
				// Filtern bereits bearbeiteter Reisetermine
				entryIds = GetFilteredEntryIds(entryIds, status);
			try
			{
				int totalCount;
				int done = 0;

				totalCount = entryIds.Length;

				foreach (var entryId in entryIds)
				{
					done += 1;
					var newStatus = status;
					if (force)
					{
						var row = Core.Common.TblAppointments.Rows.Cast<Core.dsTermin.TerminRow>().FirstOrDefault(r => r.EntryID == entryId);
						if (Microsoft.VisualBasic.Strings.LCase(row?.Subject ?? "").Contains("code grün"))
							newStatus = Elledex.Enums.TerminAbrechnungsStatus.CODE_GRAU;
					}

					this.StatusBackgroundworker((long)(((double)done / totalCount) * 100), "{0} von {1} bearbeiten...".FormatWith(done, totalCount), true, true);
					// Each appointment gets the status in the mail store and in its row of the appointments table.
					await Task.Run(() => Elledex.Core.OutlookHelper.OutlookController.SetTerminAbrechnungsStatusAndUpdateIndex(new[] { entryId }, newStatus.ToString(), null));
				}
			}
			catch (Exception ex)
			{
				this.ShowMsgBox(ex.Message + "\r\n\r\nFehler bei der Auswertung | Sie können die Optimierung-App benutzen, um den Termin auszuwerten. Mehr Info unter der Handbuch.", MessageBoxButtons.OK, MessageBoxIcon.Error);
			}
			finally
			{
				this.StatusBackgroundworker(0);

				GridControlAppointment.RefreshDataSource();
				ShowRowCount();
			}
		}

		private void OpenAppointmentGridViewTermine()
		{
			try
			{
				if (GridViewTermine.GetFocusedDataSourceRowIndex() >= 0)
				{
					var rowView = Core.Common.TblAppointments.Rows[GridViewTermine.GetFocusedDataSourceRowIndex()];

					var row = (Core.dsTermin.TerminRow)rowView;

					var folderName = Core.Common.OIConfig.Outlook.GetAppointmentFolders().Where(n => n.EntryID == row.FolderEntryId).Select(n => n.FolderPath, true).FirstOrDefault();
					Core.Common.OpenItem(row.EntryID, folderName);

					Task.Factory.StartNewDelayed(100, () => RealTimeSource1.Reload());
				}
				else
				{
					Elledex.Core.ControlExtension.ShowMsgBox(this, "Bitte wählen Sie zuerst einen Termin aus und wiederholen die Operation.");
				}
			}
			catch (Exception ex)
			{
				MiscellaneousExtension.Save(ex, "");
			}
			finally
			{
				flagTerminHasChanged = true;
			}
		}

		private void GridViewTermine_DoubleClick(object sender, EventArgs e)
		{
			OpenAppointmentGridViewTermine();
		}
	}
}
