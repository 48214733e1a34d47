/*
 * Drives the right-click menu of the appointments grid. A right click opens the menu at the click
 * point. Before it appears, the menu is cancelled or its contact and activity items are shown or
 * hidden based on the focused row. Choosing the activity item opens that row's activity. Each
 * handler catches its own exceptions and shows them to the user.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraGrid.Views.Grid;
using DevExpress.XtraEditors;
using DevExpress.XtraPrinting;
using DevExpress.XtraGrid.Export;
using DevExpress.XtraEditors.Controls;
using System.Data.SqlClient;
using DevExpress.XtraGrid.Views.Grid.ViewInfo;
using DevExpress.XtraRichEdit;
using DevExpress.Utils;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraGrid.Columns;
using DevExpress.Data;
using DevExpress.XtraLayout;
using Elledex.Core;
using Microsoft.VisualBasic.CompilerServices;
using Microsoft.VisualBasic;
using System.Runtime.CompilerServices;
using System.Windows.Forms;

namespace Elledex.Forms;

public partial class AppointmentViewsForm : RibbonForm
{
	private void GridViewTermine_PopupMenuShowing(object sender, PopupMenuShowingEventArgs e)
	{
		try
		{
			// e.Point is relative to the grid control, so it is converted to screen coordinates
			// before ShowPopup.
			PopupMenuGridViewTermine.ShowPopup(GridViewTermine.GridControl.PointToScreen(e.Point));
		}
		catch (Exception ex)
		{
			// The error is shown, not rethrown, bracketed by the VB project-error calls.
			ProjectData.SetProjectError(ex);
			MiscellaneousExtension.Show(ex);
			ProjectData.ClearProjectError();
		}
	}

	private void PopupMenuGridViewTermine_BeforePopup(object sender, CancelEventArgs e)
	{
		try
		{
			RealTimeProxyForObject realTimeProxyForObject = (RealTimeProxyForObject)GridViewTermine.GetFocusedRow();
			// Cancelling suppresses the whole menu when no row is focused or the time module is
			// off.
			if (realTimeProxyForObject.IsNull() || !Common.ModulElledexTime)
			{
				e.Cancel = true;
			}
			else
			{
				// First() throws if the row has no IDActivity entry; the catch below then reports
				// it.
				string activityId = Conversions.ToString(realTimeProxyForObject.Content.Where((KeyValuePair<RealTimePropertyDescriptor, object> e) => e.Key.Name == "IDActivity").First().Value);
				string contactId = Conversions.ToString(realTimeProxyForObject.Content.Where((KeyValuePair<RealTimePropertyDescriptor, object> e) => e.Key.Name == "ContactID").First().Value);
				// An item is shown only for a non-blank id, e.g. an empty ContactID hides Open
				// Contact.
				BarButtonItemOpenContact.SetVisibility(contactId.IsNotEmptyOrWhiteSpace());
				BarButtonItemOpenActivity.SetVisibility(activityId.IsNotEmptyOrWhiteSpace());
			}
		}
		catch (Exception ex)
		{
			ProjectData.SetProjectError(ex);
			MiscellaneousExtension.Show(ex);
			ProjectData.ClearProjectError();
		}
	}

	private void BarButtonItemOpenActivity_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
	{
		try
		{
			// A null focused row makes activityId null, and nothing opens.
			string activityId = Conversions.ToString(((RealTimeProxyForObject)GridViewTermine.GetFocusedRow())?.Content.Where((KeyValuePair<RealTimePropertyDescriptor, object> e) => e.Key.Name == "IDActivity").First().Value);
			// Blank or whitespace ids skip the call.
			if (activityId.IsNotEmptyOrWhiteSpace())
			{
				ActivityFormController.ShowActivityFromOITaskID(activityId);
			}
		}
		catch (Exception ex)
		{
			ProjectData.SetProjectError(ex);
			MiscellaneousExtension.Show(ex);
			ProjectData.ClearProjectError();
		}
	}
}
