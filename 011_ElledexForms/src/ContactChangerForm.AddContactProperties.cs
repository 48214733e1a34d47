/*
 * Builds a vertical grid for choosing contact properties. Each non-null contact from the changer
 * becomes a checkable category row. Under it sits one child row for every property flagged true in
 * the change set, grouped by category. On load the grid is filled, and the contact layout group is
 * hidden when there are no contacts.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Elledex.Core;
using Elledex.Core.Items;
using DevExpress.XtraVerticalGrid.Rows;
using PGK.Extensions;
namespace Elledex.Forms
{
	public partial class ContactChangerForm
	{
		/// <summary>
		/// Appends text to the memo and selects the second-to-last character so the view scrolls to
		/// the end; any error is ignored.
		/// </summary>
		private void SetStausText(string txt)
		{
			try
			{
				MemoEdit1.Text += txt;
				MemoEdit1.Focus();
				MemoEdit1.SelectionStart = MemoEdit1.Text.Length - 2;
				MemoEdit1.SelectionLength = 1;
				MemoEdit1.ScrollToCaret();
			}
			catch (Exception ex)
			{
			}
		}
		public void AddContactProperties()
		{
			try
			{
				List<ContactItem> contacts = changer.GetContacts();
				// Deferred query that keeps only property names whose flag equals a boxed true, so
				// false, null or non-bool flags are skipped; it is re-run for each contact.
				var q = from p in changer.GetPropertiesToChange()
						from v in p.Value.Keys
						where Equals(p.Value[v], true)
						select new { Category = p.Key, PropName = v };
				foreach (var item in contacts)
				{
					if (!item.IsNull())
					{
						item.AcceptChanges();
						var row = new CategoryRow();
						row.Tag = item;
						row.Properties.Caption = item.LastNameAndFirstName;
						row.Properties.RowEdit = RepositoryItemCheckEdit1;
						row.Properties.Value = false;
						row.OptionsRow.DblClickExpanding = false;
						foreach (var o in from p in q
										  group p by p.Category into grp
										  select grp)
						{
							foreach (var prop in o)
							{
								var mer = new MultiEditorRow();
								mer.SeparatorKind = SeparatorKind.String;
								var nameCell = mer.PropertiesCollection.Add();
								var tickCell = mer.PropertiesCollection.Add();
								tickCell.Value = false;
								tickCell.Width = 15;
								tickCell.CellWidth = 15;
								nameCell.Caption = prop.PropName;
								nameCell.ReadOnly = true;
								// Shows the contact's current value; the category key is also
								// stored in the row's Tag.
								nameCell.Value = item.GetValue(o.Key, prop.PropName);
								mer.Tag = o.Key;
								row.ChildRows.Add(mer);
							}
						}
						VGridControl1.Rows.Add(row);
					}
				}
				VGridControl1.ExpandAllRows();
				VGridControl1.BestFit();
			}
			catch (Exception ex)
			{
				Core.Common.ShowError(ex, true, "");
			}
		}

		private void ContactChangerForm_Load(object sender, EventArgs e)
		{
			AddContactProperties();
			if (changer.GetContacts().Count == 0)
			{
				LayoutControlGroupContact.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never;
				LayoutControl1.LayoutChanged();
			}
		}
	}
}
