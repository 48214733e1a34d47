/*
 * Declares private fields for the scheduler's ribbon UI: command items for switching views,
 * navigating, grouping, printing, zooming, time scales and appointment actions, plus ribbon pages,
 * page groups, two resource controls, two repository editors, a data storage, a bar controller and
 * a component container. The file has no methods, so it sets no order of calls. Each field starts
 * as null until something assigns it. The underscore-prefixed names with a trailing 1 follow the
 * same style as the form's other private fields, such as _SchedulerControl1.
 */
using System;
using System.Collections.Generic;
using Elledex.VisualStudioHelper;

namespace Elledex.Forms;

/// <summary>The controls that InitializeComponent creates and no other piece declares, wired to the handlers that the form's code holds for them.</summary>
public partial class RessourcenPlanungForm
{
    private DevExpress.XtraScheduler.UI.ArrangeRibbonPageGroup _ArrangeRibbonPageGroup1;
    private DevExpress.XtraScheduler.UI.CalendarToolsRibbonPageCategory _CalendarToolsRibbonPageCategory1;
    private DevExpress.XtraScheduler.UI.ChangeAppointmentLabelItem _ChangeAppointmentLabelItem1;
    private DevExpress.XtraScheduler.UI.ChangeAppointmentReminderItem _ChangeAppointmentReminderItem1;
    private DevExpress.XtraScheduler.UI.ChangeAppointmentStatusItem _ChangeAppointmentStatusItem1;
    private DevExpress.XtraScheduler.UI.ChangeScaleWidthItem _ChangeScaleWidthItem1;
    private DevExpress.XtraScheduler.UI.ChangeSnapToCellsUIItem _ChangeSnapToCellsUIItem1;
    private DevExpress.XtraScheduler.UI.DeleteAppointmentsItem _DeleteAppointmentsItem1;
    private DevExpress.XtraScheduler.UI.DeleteOccurrenceItem _DeleteOccurrenceItem1;
    private DevExpress.XtraScheduler.UI.DeleteSeriesItem _DeleteSeriesItem1;
    private DevExpress.XtraScheduler.UI.EditAppointmentQueryItem _EditAppointmentQueryItem1;
    private DevExpress.XtraScheduler.UI.EditOccurrenceUICommandItem _EditOccurrenceUICommandItem1;
    private DevExpress.XtraScheduler.UI.EditSeriesUICommandItem _EditSeriesUICommandItem1;
    private DevExpress.XtraScheduler.UI.GotoTodayItem _GotoTodayItem1;
    private DevExpress.XtraScheduler.UI.GroupByNoneItem _GroupByNoneItem1;
    private DevExpress.XtraScheduler.UI.GroupByResourceItem _GroupByResourceItem1;
    private DevExpress.XtraScheduler.UI.GroupByRibbonPageGroup _GroupByRibbonPageGroup1;
    private DevExpress.XtraScheduler.UI.HomeRibbonPage _HomeRibbonPage1;
    private DevExpress.XtraScheduler.UI.LayoutRibbonPageGroup _LayoutRibbonPageGroup1;
    private DevExpress.XtraScheduler.UI.NavigateViewBackwardItem _NavigateViewBackwardItem1;
    private DevExpress.XtraScheduler.UI.NavigateViewForwardItem _NavigateViewForwardItem1;
    private DevExpress.XtraScheduler.UI.NavigatorRibbonPageGroup _NavigatorRibbonPageGroup1;
    private DevExpress.XtraScheduler.UI.NewAppointmentItem _NewAppointmentItem1;
    private DevExpress.XtraScheduler.UI.NewRecurringAppointmentItem _NewRecurringAppointmentItem1;
    private DevExpress.XtraScheduler.UI.OpenScheduleItem _OpenScheduleItem1;
    private DevExpress.XtraScheduler.UI.PrintItem _PrintItem1;
    private DevExpress.XtraScheduler.UI.PrintPageSetupItem _PrintPageSetupItem1;
    private DevExpress.XtraScheduler.UI.PrintPreviewItem _PrintPreviewItem1;
    /// <summary>
    /// Repository items are editor settings that bar edit items or grids use for in-place editing;
    /// they are not visible controls by themselves.
    /// </summary>
    private DevExpress.XtraScheduler.UI.RepositoryItemDuration _RepositoryItemDuration1;
    private DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit _RepositoryItemSpinEdit1;
    /// <summary>
    /// The checked list box and the combo box are two different scheduler resource controls, each
    /// of its own library type.
    /// </summary>
    private DevExpress.XtraScheduler.UI.ResourcesCheckedListBoxControl _ResourcesCheckedListBoxControl1;
    private DevExpress.XtraScheduler.UI.ResourcesComboBoxControl _ResourcesComboBoxControl1;
    private DevExpress.XtraBars.Ribbon.RibbonControl _RibbonControl1;
    private DevExpress.XtraScheduler.UI.SaveScheduleItem _SaveScheduleItem1;
    private DevExpress.XtraScheduler.UI.SchedulerBarController _SchedulerBarController1;
    /// <summary>
    /// Only the field is declared here; the form's other parts use SchedulerDataStorage1 to add,
    /// clear and react to changed appointments.
    /// </summary>
    private DevExpress.XtraScheduler.SchedulerDataStorage _SchedulerDataStorage1;
    private DevExpress.XtraScheduler.UI.SplitAppointmentItem _SplitAppointmentItem1;
    private DevExpress.XtraScheduler.UI.SwitchCellsAutoHeightItem _SwitchCellsAutoHeightItem1;
    private DevExpress.XtraScheduler.UI.SwitchCompressWeekendItem _SwitchCompressWeekendItem1;
    private DevExpress.XtraScheduler.UI.SwitchShowWorkTimeOnlyItem _SwitchShowWorkTimeOnlyItem1;
    private DevExpress.XtraScheduler.UI.SwitchTimeScalesCaptionItem _SwitchTimeScalesCaptionItem1;
    private DevExpress.XtraScheduler.UI.SwitchTimeScalesItem _SwitchTimeScalesItem1;
    private DevExpress.XtraScheduler.UI.SwitchToDayViewItem _SwitchToDayViewItem1;
    private DevExpress.XtraScheduler.UI.SwitchToFullWeekViewItem _SwitchToFullWeekViewItem1;
    private DevExpress.XtraScheduler.UI.SwitchToMonthViewItem _SwitchToMonthViewItem1;
    private DevExpress.XtraScheduler.UI.SwitchToTimelineViewItem _SwitchToTimelineViewItem1;
    private DevExpress.XtraScheduler.UI.SwitchToWeekViewItem _SwitchToWeekViewItem1;
    private DevExpress.XtraScheduler.UI.SwitchToWorkWeekViewItem _SwitchToWorkWeekViewItem1;
    private DevExpress.XtraScheduler.UI.TimeScaleRibbonPageGroup _TimeScaleRibbonPageGroup1;
    private DevExpress.XtraScheduler.UI.ToggleRecurrenceItem _ToggleRecurrenceItem1;
    private DevExpress.XtraScheduler.UI.ViewZoomInItem _ViewZoomInItem1;
    private DevExpress.XtraScheduler.UI.ViewZoomOutItem _ViewZoomOutItem1;
    /// <summary>
    /// Unlike the private fields above, this one is internal, so other code in the same assembly
    /// can reach it; disposing a Container also disposes every component added to it.
    /// </summary>
    internal System.ComponentModel.Container components;
}
