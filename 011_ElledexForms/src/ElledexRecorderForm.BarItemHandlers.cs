/*
 * Ribbon handlers that copy the skip-time, modifier-key and hot-key editor values into the shared
 * settings object, then reapply them; the record-state button and the save-and-close button call
 * the recorder's AutoRecord.
 */
using System;
using DevExpress.XtraBars;
using Microsoft.VisualBasic.CompilerServices;
using PostSharp.Patterns.Diagnostics;

namespace Elledex.Forms;

public partial class ElledexRecorderForm : DevExpress.XtraBars.Ribbon.RibbonForm
{
	[Log]
	private void BarEditItemSkipTime_EditValueChanged(object sender, EventArgs e)
	{
		try
		{
			settings.SkipTime = Conversions.ToDouble(BarEditItemSkipTime.EditValue);
			SetSkipTime();
		}
		catch (Exception ex)
		{
			ProjectData.SetProjectError(ex);
			ProjectData.ClearProjectError();
		}
	}

	[Log]
	private void BarButtonItemSaveAndClose_ItemClick(object sender, ItemClickEventArgs e)
	{
		if (ElledexRecorder.CurrentRecState == ElledexRecorder.RecState.Pause)
		{
			ElledexRecorder.AutoRecord();
		}
		Close();
	}

	[Log]
	private void BarEditItemModKey_EditValueChanged(object sender, EventArgs e)
	{
		if (settings != null)
		{
			settings.ModKey = (HotKeys.ModKey)HotKeys.GetModKeyID(Conversions.ToString(BarEditItemModKey.EditValue));
		}
		// Runs even when settings is null, so the selection is refreshed either way.
		SetCurrentHotKeySelection(false);
	}

	[Log]
	private void BarEditItemHotKey_EditValueChanged(object sender, EventArgs e)
	{
		if (settings != null)
		{
			settings.HotKey = (System.Windows.Forms.Keys)HotKeys.GetHotkeyID(Conversions.ToString(BarEditItemHotKey.EditValue));
		}
		SetCurrentHotKeySelection(false);
	}

	[Log]
	private void BarButtonItemChangeRecStatus_Click(object sender, EventArgs e)
	{
		ElledexRecorder.AutoRecord();
	}
}
