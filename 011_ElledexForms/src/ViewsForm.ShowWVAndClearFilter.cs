/*
 * Handles three ribbon buttons on the views form. One asks the shared FormConnector instance to
 * show WV. One opens the appointment views for the activities that match the main grid's active
 * filter, behind a wait form. The third clears every filter and reloads the current view, using
 * the isGridViewUpdating flag to block overlapping reloads.
 */
using System;
using System.Linq;
using DevExpress.Xpo;
using DevExpress.XtraSplashScreen;
using Elledex.Core;
using static Elledex.Core.Common;
using Elledex.Core.Items;
using Microsoft.VisualBasic.CompilerServices;
using PostSharp.Patterns.Diagnostics;
using static PGK.Extensions.MiscellaneousExtension;

namespace Elledex.Forms;

public partial class ViewsForm : DevExpress.XtraBars.Ribbon.RibbonForm
{
    [Log]
    private void BarButtonItemShowWV_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
    {
        FormConnector.GetInstance().ShowWV();
    }

    [Log]
    private void BarButtonItemShowActivityAppointments_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
    {
        try
        {
            SplashScreenManager.ShowForm(this, typeof(ProgressWaitForm), false, true, false, 2000);
            // The progress bar is hidden, so only the caption and description change while the
            // work runs.
            SplashScreenManager.Default?.SendCommand(ProgressWaitForm.WaitFormCommand.ChangeVisibilityProgressbar, false);
            SplashScreenManager.Default?.SetWaitFormCaption("Termine werden vorbereitet");
            SplashScreenManager.Default?.SetWaitFormDescription("Bitte warten ...");

            using var unitOfWork = UnitOfWorkExtensions.CreateUnitOfWork();
            // Only activities that pass the main grid's current filter are loaded, so the
            // appointments opened match what the user sees in the grid.
            using var activities = new XPCollection<XPOActivity>(unitOfWork) { Filter = GridViewMain.ActiveFilterCriteria };

            var taskIds = activities.Select(activity => activity.OITaskID, true).ToList();
            var taskGroundIds = activities.Select(activity => activity.OITaskID, true).ToList();

            int AppointmentCount = 0;
            if (OIConfigUser.ValidateAppointmentFolders)
            {
                SplashScreenManager.Default?.SetWaitFormDescription("Anzahl wird ermittelt ...");
                // Counts are summed across all task IDs, so counts of 2 and 3 give 5. Without the
                // config flag, CheckCount stays 0.
                taskGroundIds.ForEach(groundId => AppointmentCount += Factory.OIDBAppointment.GetInstance().GetCount(groundId));
            }

            var form = AppointmentViewsController.ShowForm();
            if (form.IsNotNull())
            {
                // Null IDs are dropped and the rest joined with commas, so IDs 5 and 7 give the
                // filter "[OITaskID] in (5,7)".
                var strTaskIDs = taskIds.IgnoreNulls().Select(x => x, true).ConcatWith(",");
                form.CheckCount = AppointmentCount;
                form.SetActiveFilter($"[OITaskID] in ({strTaskIDs})");
            }
        }
        catch (Exception ex)
        {
            // The exception is recorded with Save and not rethrown, and the finally block closes
            // the wait form in either case.
            ProjectData.SetProjectError(ex);
            ex.Save();
            ProjectData.ClearProjectError();
        }
        finally
        {
            SplashScreenManager.Default?.CloseWaitForm();
        }
    }

    [Log]
    private void BarButtonItemClearFilter_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
    {
        // Nothing happens before the form is shown or while another clear-and-reload is still
        // running.
        if (IsShown && !isGridViewUpdating)
        {
            // Begin and EndDataUpdate wrap the clearing and the reload, so the grid refreshes once
            // at the end.
            GridViewMain.BeginDataUpdate();
            isGridViewUpdating = true;
            ClearAllFilter();
            LadeAnsicht(currentView, true);
            GridViewMain.EndDataUpdate();
            isGridViewUpdating = false;
        }
    }
}
