using DevExpress.Data.Filtering;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Text.RegularExpressions;
using DevExpress.Utils;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraBars;
using DevExpress.XtraBars.Docking;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraGrid;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraLayout;
using DevExpress.XtraSplashScreen;
using DevExpress.XtraTab;
using Elledex.Core;
using PGK.Extensions;

namespace Elledex.Forms
{
	public partial class ViewsForm : RibbonForm
	{
		private void BarCheckItemActiveTasks_CheckedChanged(object sender, ItemClickEventArgs e)
		{
			try
			{
				if (BarCheckItemActiveTasks.Enabled)
					SetActiveTasks(BarCheckItemActiveTasks.Checked);
			}
			catch (Exception)
			{
				throw;
			}
		}

		private void RepositoryItemImageComboBoxStatusOL_EditValueChanged(object sender, EventArgs e)
		{
			try
			{
				if (BarCheckItemActiveTasks.Checked && colStatusOL.FilterInfo.FilterString.EquivalentTo("[Status] <> 2"))
				{
					BarCheckItemActiveTasks.Enabled = false;
					BarCheckItemActiveTasks.Checked = false;
					BarCheckItemActiveTasks.Enabled = true;
					this.RunInUIThread(() =>
					{
						GridViewMain.ActiveFilterString = colStatusOL.FilterInfo.FilterString;
					});
				}
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				ProjectData.ClearProjectError();
			}
		}

		private void RepositoryItemButtonEditBetreff_EditValueChanged(object sender, EventArgs e)
		{
			try
			{
				var searchTerm = Convert.ToString(((BaseEdit)sender).EditValue);

				if (!string.IsNullOrEmpty(searchTerm))
					searchTerm = searchTerm.Replace("'", "");

				if (GridViewMain.Columns.Count != 0)
				{
					if (string.IsNullOrEmpty(searchTerm))
					{
						colSubject.ClearFilter();
					}
					else
					{
						var filter = GetFilterInfo(searchTerm, colSubject.FieldName);
						colSubject.FilterInfo = new ColumnFilterInfo(filter);
					}
				}
			}
			catch (Exception)
			{
				throw;
			}
		}

		private static string GetFilterInfo(string search, string senderName)
		{
			try
			{
				var filterSearch = "[{0}] LIKE '%{1}%'";
				string filterString = null;

				// We check for the OR expression here
				foreach (var filter in new Regex(" or ", RegexOptions.IgnoreCase).Split(search))
				{
					var value = filter.Trim();
					if (string.IsNullOrEmpty(value) | string.Equals(value, "or", StringComparison.OrdinalIgnoreCase))
						continue;
					// We combine all words using an AND statement
					var words = new Regex(@"\s").Split(value);
					if (words.Length > 1)
					{
						var filterStr = string.Empty;
						foreach (var word in words)
						{
							var filterValue = word.Trim();
							if (string.IsNullOrEmpty(filterStr))
								filterStr = string.Format(filterSearch, senderName, filterValue);
							else
								filterStr += " AND " + string.Format(filterSearch, senderName, filterValue);
						}

						if (string.IsNullOrEmpty(filterString))
							filterString = filterStr;
						else
							filterString += " OR " + filterStr;
					}
					else if (string.IsNullOrEmpty(filterString))
					{
						filterString = string.Format(filterSearch, senderName, value);
					}
					else
					{
						filterString += " OR " + string.Format(filterSearch, senderName, value);
					}
				}

				return filterString;
			}
			catch (Exception)
			{
				throw;
			}
		}
	}
}
