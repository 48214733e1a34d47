using System;
using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraGrid.Views.Grid;
using Elledex.Core;
using Microsoft.VisualBasic;
using PostSharp.Patterns.Diagnostics;

namespace Elledex.Forms
{
	public partial 
	class ViewsForm : global::DevExpress.XtraBars.Ribbon.RibbonForm
	{
		private void ClearAllFilter()
		{
			try
			{
				if (FormViewType == ViewType.ContactsFindContact)
				{
					if (IsShown)
					{
						GridControlMain.DataSource = XpCollectionContacts;
					}
				}

				GridViewMain.OptionsFind.FindFilterColumns = "*";
				GridViewMain.ApplyFindFilter("");

				try
				{
					GridViewMain.ClearColumnsFilter();
				}
				catch (global::DevExpress.Data.Filtering.Exceptions.InvalidPropertyPathException)
				{
				}

				BarEditItemKategorien.EditValue = "";
				BarEditItemVorgangZuständig.EditValue = "";
				BarEditItemIndex1.EditValue = "";
				BarEditItemIndex2.EditValue = "";
				BarEditItemIndex3.EditValue = "";
				BarEditItemIndex4.EditValue = "";
				BarEditItemIndex5.EditValue = "";
				BarEditItemIndex6.EditValue = "";
				BarEditItemEndDate.EditValue = null;
				BarEditItemStartDate.EditValue = null;
				XpServerCollectionSourceTasks.FixedFilterString = "";
				BarEditItemSearch.EditValue = "";


				var firstItem = Ribbon.Toolbar.ItemLinks.FirstOrDefault(x => x.Item.ContainsCaption("Filterdings löschen"));

				firstItem?.Focus();
			}
			catch (global::DevExpress.Data.Filtering.Exceptions.InvalidPropertyPathException)
			{
			}
			catch (Exception ex)
			{
				Common.ShowError(ex);
			}
		}


		private void GenerateFormViewEvent(ElledexViewEventArgs.BarButtonSender btnSender)
		{
			if (InvokeRequired)
			{
				var d = new DelGenerateFormViewEvent(GenerateFormViewEvent);
				BeginInvoke(d, new object[] { btnSender });
				return;
			}
			GridView gridView = default;
			try
			{
				Application.DoEvents();

				switch (btnSender)
				{
					case ElledexViewEventArgs.BarButtonSender.OpenTask:
						gridView = GridViewMain;
						break;

					default:
						gridView = GridViewMain;
						break;
				}


				RowAction<int> funcForEachRow = rIndex =>
				{
					RaiseFormViewEvent(btnSender, gridView, rIndex);
				};

				if (gridView.SelectedRowsCount > 0)
				{
					foreach (int rIndex in gridView.GetSelectedRows())
					{
						funcForEachRow(rIndex);
					}
				}
				else
					funcForEachRow(-1);
			}
			catch (Exception ex)
			{
				Common.ShowError(ex);
			}
			finally
			{
				this.BarEditItemMarquee.SetVisibility(false);
			}
		}


		/// <summary>
		/// Öffnet einen Link im Preview-Fenster
		/// </summary>
		/// <param name="sender">The sender.</param>
		/// <param name="e">The <see cref="LinkClickedEventArgs"/> instance containing the event data.</param>
		private void RichTextBoxLesebereich_LinkClicked(object sender, LinkClickedEventArgs e)
		{
			try
			{
				if (Uri.TryCreate(e.LinkText, UriKind.Absolute, out var linkUri)
					&& (linkUri.Scheme == Uri.UriSchemeHttp
						|| linkUri.Scheme == Uri.UriSchemeHttps
						|| linkUri.Scheme == Uri.UriSchemeMailto))
				{
					System.Diagnostics.Process.Start(linkUri.AbsoluteUri);
				}
			}
			catch (Exception ex)
			{
				Common.ShowError(ex);
			}
		}


		private void BarBtnFensterWiederherstellen_ItemClick(object sender, global::DevExpress.XtraBars.ItemClickEventArgs e)
		{
			try
			{
				if (this.ShowMsgBox("Die Fenstereinstellungen werden jetzt zurückgesetzt.", global::System.Windows.Forms.MessageBoxButtons.OKCancel, global::System.Windows.Forms.MessageBoxIcon.Warning) == global::System.Windows.Forms.DialogResult.OK)
				{
					ReloadFormWithOutSaveFormSettings(true);
				}
			}
			catch (Exception)
			{
			}
		}
	}
}
