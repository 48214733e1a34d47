/*
 * Handles the contact link list's search box, grid double-click and context menu. Picking a
 * contact in the search lookup adds a new link for it, records the link on the referenced contact
 * and clears the box. A double-click or the menu's Open item opens the focused row's contact in a
 * contact form.
 */
using PGK.Extensions;
using DevExpress.XtraGrid.Views.Base;
using System;
using System.Linq;
using Elledex.Core;
using Elledex.Core.Items;
using PostSharp.Patterns.Diagnostics;

namespace Elledex.Forms
{
	public partial class ContactLinkControl
	{
		private void SearchLookUpEdit1_EditValueChanged(object sender, EventArgs e)
		{
			var cid = SearchLookUpEdit1.EditValue as string;
			// An empty selection or an already linked contact adds nothing, so the list holds at
			// most one link per contact ID.
			if ((cid).IsNotEmpty() && !links.Any(l => l.OIContactID == cid))
			{
				var link = new ContactLink
				{
					OIContactID = cid
				};
				links.Add(link);
				AddLinkToReferencedContact(cid);
			}

			// Clearing the box lets the next contact be picked; a null value adds nothing, since
			// the empty check rejects it.
			SearchLookUpEdit1.EditValue = null;
		}

		private void GridView1_DoubleClick(object sender, EventArgs e)
		{
			BarButtonItemOpen.PerformClick();
		}

		private void GridView1_PopupMenuShowing(object sender, DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs e)
		{
			try
			{
				var view = (DevExpress.XtraGrid.Views.Grid.GridView)sender;
				var gridHitInfo = view.CalcHitInfo(e.Point);
				if (gridHitInfo.InRow)
				{
					// Rows with negative handles, such as group rows, get no menu.
					if (gridHitInfo.RowHandle >= 0)
					{
						// The clicked row is focused first so that Open acts on the row under the
						// cursor.
						view.FocusedRowHandle = gridHitInfo.RowHandle;
						view.SelectRow(view.FocusedRowHandle);
						PopupMenu1.ShowPopup(view.GridControl.PointToScreen(e.Point));
					}
				}
			}
			catch (Exception)
			{
			}
		}

		private void BarButtonItemOpen_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
		{
			try
			{
				var link = (ContactLinksGridView as ColumnView).GetFocusedRow() as ContactLink;
				if (link.IsNotNull())
				{
					FormConnector.GetInstance().ShowContactForm(link.Contact.EntryID, null, link.Contact.GetStoreID());
				}
			}
			catch (Exception ex)
			{
				ex.Show("");
			}
		}
	}
}
