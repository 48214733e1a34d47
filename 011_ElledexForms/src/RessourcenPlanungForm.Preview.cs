/*
 * Loads or clears the preview dock panel for the first selected scheduler appointment. Expanding
 * the panel hands a check to throttlePreview that loads the preview if the panel is visible and
 * unloads it otherwise. Each method records and then clears any exception, so none is thrown out
 * of these handlers.
 */
using System;
using System.Linq;
using System.Reactive;
using System.Runtime.CompilerServices;
using DevExpress.XtraBars.Docking;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraEditors;
using DevExpress.XtraScheduler;
using Elledex.Core;
using PGK.Extensions;
using Elledex.Contracts;
using Elledex.Enums;
using Elledex.Transfer;
using Microsoft.VisualBasic.CompilerServices;

namespace Elledex.Forms;

public partial class RessourcenPlanungForm : RibbonForm
{
    /// <summary>
    /// Runs the action through RunInUIThread only while the form is not disposed.
    /// </summary>
    private void throttlePreview_Result(Action action)
    {
        try
        {
            if (!IsDisposed)
                this.RunInUIThread(() => { action.Invoke(); });
        }
        catch (Exception ex)
        {
            ProjectData.SetProjectError(ex);
            ProjectData.ClearProjectError();
        }
    }

    private void DockPanelPreview_Expanding(object sender, DockPanelCancelEventArgs e)
    {
        throttlePreview.Process(() =>
        {
            try
            {
                // Visibility is read when the throttled action runs, not when the event fires.
                if (!IsDisposed && DockPanelPreview.Visibility == DockVisibility.Visible)
                    LoadPreviewFromActivityEntries();
                else UnloadPreviewControl();
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                ProjectData.ClearProjectError();
            }
        });
    }

    private void UnloadPreviewControl()
    {
        try
        {
            throttlePreview.Cancel();
            // On failure here, the exception is also saved before it is cleared.
            PreviewControl1.Unload();
        }
        catch (Exception ex)
        {
            ProjectData.SetProjectError(ex);
            ex.Save("");
            ProjectData.ClearProjectError();
        }
    }

    private void LoadPreviewFromActivityEntries(bool forceLoad = false)
    {
        try
        {
            // With forceLoad set, the preview loads even while the panel is hidden.
            if (!IsDisposed && (DockPanelPreview.Visibility == DockVisibility.Visible || forceLoad))
            {
                // With no selection or no custom fields, entryID is null and the preview is
                // unloaded.
                var entryID = RuntimeHelpers.GetObjectValue(SchedulerControl1.SelectedAppointments.FirstOrDefault()?.CustomFields?[STR_EntryID]);
                // Length is read by late binding, so a 20-character ID unloads the preview and a
                // 21-character ID loads it.
                if (entryID != null && Operators.ConditionalCompareObjectGreater(NewLateBinding.LateGet(entryID, null, "Length", new object[0], null, null, null), 20, false))
                    PreviewControl1.LoadFromAppointment(Conversions.ToString(entryID));
                else UnloadPreviewControl();
            }
            else
            {
                UnloadPreviewControl();
            }
        }
        catch (Exception ex)
        {
            ProjectData.SetProjectError(ex);
            ProjectData.ClearProjectError();
        }
    }
}
