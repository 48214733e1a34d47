using DevExpress.XtraScheduler;
using DevExpress.XtraScheduler.UI;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraBars.Ribbon;
using System.Windows.Forms;

namespace Elledex.Forms
{
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    public partial class RessourcenPlanungForm : DevExpress.XtraBars.Ribbon.RibbonForm
    {
        internal virtual DevExpress.XtraScheduler.SchedulerControl SchedulerControl1
        {
            get
            {
                return _SchedulerControl1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                DevExpress.XtraScheduler.AppointmentOperationEventHandler __value1 = new DevExpress.XtraScheduler.AppointmentOperationEventHandler(SchedulerControl1_AllowAppointmentResize);
                DevExpress.XtraScheduler.AppointmentOperationEventHandler __value2 = new DevExpress.XtraScheduler.AppointmentOperationEventHandler(SchedulerControl1_AllowAppointmentDragBetweenResources);
                DevExpress.XtraScheduler.AppointmentOperationEventHandler __value3 = new DevExpress.XtraScheduler.AppointmentOperationEventHandler(SchedulerControl1_AllowAppointmentDrag);
                DevExpress.XtraScheduler.AppointmentOperationEventHandler __value4 = new DevExpress.XtraScheduler.AppointmentOperationEventHandler(SchedulerControl1_AllowAppointmentEdit);
                DevExpress.XtraScheduler.AppointmentOperationEventHandler __value5 = new DevExpress.XtraScheduler.AppointmentOperationEventHandler(SchedulerControl1_AllowAppointmentDelete);
                DevExpress.XtraScheduler.InplaceEditorEventHandler __value6 = new DevExpress.XtraScheduler.InplaceEditorEventHandler(SchedulerControl1_InplaceEditorShowing);
                DevExpress.XtraScheduler.AppointmentFormEventHandler __value7 = new DevExpress.XtraScheduler.AppointmentFormEventHandler(SchedulerControl1_EditAppointmentFormShowing);
                System.EventHandler __value8 = new System.EventHandler(SchedulerControl1_DoubleClick);
                DevExpress.XtraScheduler.PopupMenuShowingEventHandler __value9 = new DevExpress.XtraScheduler.PopupMenuShowingEventHandler(SchedulerControl1_PopupMenuShowing);
                System.EventHandler __value10 = new System.EventHandler(SchedulerControl1_SelectionChanged);
                System.EventHandler __value11 = new System.EventHandler(SchedulerControl1_ActiveViewChanged);
                var __obj = _SchedulerControl1;
                if (__obj != null)
                {
                    __obj.AllowAppointmentResize -= __value1;
                    __obj.AllowAppointmentDragBetweenResources -= __value2;
                    __obj.AllowAppointmentDrag -= __value3;
                    __obj.AllowAppointmentEdit -= __value4;
                    __obj.AllowAppointmentDelete -= __value5;
                    __obj.InplaceEditorShowing -= __value6;
                    __obj.EditAppointmentFormShowing -= __value7;
                    __obj.DoubleClick -= __value8;
                    __obj.PopupMenuShowing -= __value9;
                    __obj.SelectionChanged -= __value10;
                    __obj.ActiveViewChanged -= __value11;
                }

                _SchedulerControl1 = value;
                __obj = _SchedulerControl1;
                if (__obj != null)
                {
                    __obj.AllowAppointmentResize += __value1;
                    __obj.AllowAppointmentDragBetweenResources += __value2;
                    __obj.AllowAppointmentDrag += __value3;
                    __obj.AllowAppointmentEdit += __value4;
                    __obj.AllowAppointmentDelete += __value5;
                    __obj.InplaceEditorShowing += __value6;
                    __obj.EditAppointmentFormShowing += __value7;
                    __obj.DoubleClick += __value8;
                    __obj.PopupMenuShowing += __value9;
                    __obj.SelectionChanged += __value10;
                    __obj.ActiveViewChanged += __value11;
                }
            }
        }

        internal virtual DevExpress.XtraScheduler.SchedulerDataStorage SchedulerDataStorage1
        {
            get
            {
                return _SchedulerDataStorage1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                DevExpress.XtraScheduler.PersistentObjectsEventHandler __value1 = new DevExpress.XtraScheduler.PersistentObjectsEventHandler(SchedulerDataStorage1_AppointmentsChanged);
                DevExpress.XtraScheduler.PersistentObjectsEventHandler __value2 = new DevExpress.XtraScheduler.PersistentObjectsEventHandler(SchedulerDataStorage1_AppointmentsDeleted);
                var __obj = _SchedulerDataStorage1;
                if (__obj != null)
                {
                    __obj.AppointmentsChanged -= __value1;
                    __obj.AppointmentsDeleted -= __value2;
                }

                _SchedulerDataStorage1 = value;
                __obj = _SchedulerDataStorage1;
                if (__obj != null)
                {
                    __obj.AppointmentsChanged += __value1;
                    __obj.AppointmentsDeleted += __value2;
                }
            }
        }

        internal virtual DevExpress.XtraBars.Ribbon.RibbonControl RibbonControl1
        {
            get
            {
                return _RibbonControl1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                DevExpress.XtraBars.Ribbon.CommandLayoutChangedEventHandler __value1 = new DevExpress.XtraBars.Ribbon.CommandLayoutChangedEventHandler(RibbonControl1_CommandLayoutChanged);
                var __obj = _RibbonControl1;
                if (__obj != null)
                {
                    __obj.CommandLayoutChanged -= __value1;
                }

                _RibbonControl1 = value;
                __obj = _RibbonControl1;
                if (__obj != null)
                {
                    __obj.CommandLayoutChanged += __value1;
                }
            }
        }

        internal virtual DevExpress.XtraScheduler.UI.OpenScheduleItem OpenScheduleItem1
        {
            get
            {
                return _OpenScheduleItem1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _OpenScheduleItem1 = value;
            }
        }

        internal virtual DevExpress.XtraScheduler.UI.SaveScheduleItem SaveScheduleItem1
        {
            get
            {
                return _SaveScheduleItem1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _SaveScheduleItem1 = value;
            }
        }

        internal virtual DevExpress.XtraScheduler.UI.PrintPreviewItem PrintPreviewItem1
        {
            get
            {
                return _PrintPreviewItem1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _PrintPreviewItem1 = value;
            }
        }

        internal virtual DevExpress.XtraScheduler.UI.PrintItem PrintItem1
        {
            get
            {
                return _PrintItem1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _PrintItem1 = value;
            }
        }

        internal virtual DevExpress.XtraScheduler.UI.PrintPageSetupItem PrintPageSetupItem1
        {
            get
            {
                return _PrintPageSetupItem1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _PrintPageSetupItem1 = value;
            }
        }

        internal virtual DevExpress.XtraScheduler.UI.NewAppointmentItem NewAppointmentItem1
        {
            get
            {
                return _NewAppointmentItem1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _NewAppointmentItem1 = value;
            }
        }

        internal virtual DevExpress.XtraScheduler.UI.NewRecurringAppointmentItem NewRecurringAppointmentItem1
        {
            get
            {
                return _NewRecurringAppointmentItem1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _NewRecurringAppointmentItem1 = value;
            }
        }

        internal virtual DevExpress.XtraScheduler.UI.NavigateViewBackwardItem NavigateViewBackwardItem1
        {
            get
            {
                return _NavigateViewBackwardItem1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _NavigateViewBackwardItem1 = value;
            }
        }

        internal virtual DevExpress.XtraScheduler.UI.NavigateViewForwardItem NavigateViewForwardItem1
        {
            get
            {
                return _NavigateViewForwardItem1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _NavigateViewForwardItem1 = value;
            }
        }

        internal virtual DevExpress.XtraScheduler.UI.GotoTodayItem GotoTodayItem1
        {
            get
            {
                return _GotoTodayItem1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _GotoTodayItem1 = value;
            }
        }

        internal virtual DevExpress.XtraScheduler.UI.ViewZoomInItem ViewZoomInItem1
        {
            get
            {
                return _ViewZoomInItem1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _ViewZoomInItem1 = value;
            }
        }

        internal virtual DevExpress.XtraScheduler.UI.ViewZoomOutItem ViewZoomOutItem1
        {
            get
            {
                return _ViewZoomOutItem1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _ViewZoomOutItem1 = value;
            }
        }

        internal virtual DevExpress.XtraScheduler.UI.SwitchToDayViewItem SwitchToDayViewItem1
        {
            get
            {
                return _SwitchToDayViewItem1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _SwitchToDayViewItem1 = value;
            }
        }

        internal virtual DevExpress.XtraScheduler.UI.SwitchToWorkWeekViewItem SwitchToWorkWeekViewItem1
        {
            get
            {
                return _SwitchToWorkWeekViewItem1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _SwitchToWorkWeekViewItem1 = value;
            }
        }

        internal virtual DevExpress.XtraScheduler.UI.SwitchToWeekViewItem SwitchToWeekViewItem1
        {
            get
            {
                return _SwitchToWeekViewItem1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _SwitchToWeekViewItem1 = value;
            }
        }

        internal virtual DevExpress.XtraScheduler.UI.SwitchToFullWeekViewItem SwitchToFullWeekViewItem1
        {
            get
            {
                return _SwitchToFullWeekViewItem1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _SwitchToFullWeekViewItem1 = value;
            }
        }

        internal virtual DevExpress.XtraScheduler.UI.SwitchToMonthViewItem SwitchToMonthViewItem1
        {
            get
            {
                return _SwitchToMonthViewItem1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _SwitchToMonthViewItem1 = value;
            }
        }

        internal virtual DevExpress.XtraScheduler.UI.SwitchToTimelineViewItem SwitchToTimelineViewItem1
        {
            get
            {
                return _SwitchToTimelineViewItem1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _SwitchToTimelineViewItem1 = value;
            }
        }

        internal virtual DevExpress.XtraScheduler.UI.GroupByNoneItem GroupByNoneItem1
        {
            get
            {
                return _GroupByNoneItem1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _GroupByNoneItem1 = value;
            }
        }

        internal virtual DevExpress.XtraScheduler.UI.GroupByResourceItem GroupByResourceItem1
        {
            get
            {
                return _GroupByResourceItem1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _GroupByResourceItem1 = value;
            }
        }

        internal virtual DevExpress.XtraScheduler.UI.SwitchTimeScalesItem SwitchTimeScalesItem1
        {
            get
            {
                return _SwitchTimeScalesItem1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _SwitchTimeScalesItem1 = value;
            }
        }

        internal virtual DevExpress.XtraScheduler.UI.ChangeScaleWidthItem ChangeScaleWidthItem1
        {
            get
            {
                return _ChangeScaleWidthItem1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _ChangeScaleWidthItem1 = value;
            }
        }

        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit RepositoryItemSpinEdit1
        {
            get
            {
                return _RepositoryItemSpinEdit1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RepositoryItemSpinEdit1 = value;
            }
        }

        internal virtual DevExpress.XtraScheduler.UI.SwitchTimeScalesCaptionItem SwitchTimeScalesCaptionItem1
        {
            get
            {
                return _SwitchTimeScalesCaptionItem1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _SwitchTimeScalesCaptionItem1 = value;
            }
        }

        internal virtual DevExpress.XtraScheduler.UI.SwitchCompressWeekendItem SwitchCompressWeekendItem1
        {
            get
            {
                return _SwitchCompressWeekendItem1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _SwitchCompressWeekendItem1 = value;
            }
        }

        internal virtual DevExpress.XtraScheduler.UI.SwitchShowWorkTimeOnlyItem SwitchShowWorkTimeOnlyItem1
        {
            get
            {
                return _SwitchShowWorkTimeOnlyItem1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _SwitchShowWorkTimeOnlyItem1 = value;
            }
        }

        internal virtual DevExpress.XtraScheduler.UI.SwitchCellsAutoHeightItem SwitchCellsAutoHeightItem1
        {
            get
            {
                return _SwitchCellsAutoHeightItem1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _SwitchCellsAutoHeightItem1 = value;
            }
        }

        internal virtual DevExpress.XtraScheduler.UI.ChangeSnapToCellsUIItem ChangeSnapToCellsUIItem1
        {
            get
            {
                return _ChangeSnapToCellsUIItem1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _ChangeSnapToCellsUIItem1 = value;
            }
        }

        internal virtual DevExpress.XtraScheduler.UI.EditAppointmentQueryItem EditAppointmentQueryItem1
        {
            get
            {
                return _EditAppointmentQueryItem1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _EditAppointmentQueryItem1 = value;
            }
        }

        internal virtual DevExpress.XtraScheduler.UI.EditOccurrenceUICommandItem EditOccurrenceUICommandItem1
        {
            get
            {
                return _EditOccurrenceUICommandItem1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _EditOccurrenceUICommandItem1 = value;
            }
        }

        internal virtual DevExpress.XtraScheduler.UI.EditSeriesUICommandItem EditSeriesUICommandItem1
        {
            get
            {
                return _EditSeriesUICommandItem1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _EditSeriesUICommandItem1 = value;
            }
        }

        internal virtual DevExpress.XtraScheduler.UI.DeleteAppointmentsItem DeleteAppointmentsItem1
        {
            get
            {
                return _DeleteAppointmentsItem1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _DeleteAppointmentsItem1 = value;
            }
        }

        internal virtual DevExpress.XtraScheduler.UI.DeleteOccurrenceItem DeleteOccurrenceItem1
        {
            get
            {
                return _DeleteOccurrenceItem1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _DeleteOccurrenceItem1 = value;
            }
        }

        internal virtual DevExpress.XtraScheduler.UI.DeleteSeriesItem DeleteSeriesItem1
        {
            get
            {
                return _DeleteSeriesItem1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _DeleteSeriesItem1 = value;
            }
        }

        internal virtual DevExpress.XtraScheduler.UI.SplitAppointmentItem SplitAppointmentItem1
        {
            get
            {
                return _SplitAppointmentItem1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _SplitAppointmentItem1 = value;
            }
        }

        internal virtual DevExpress.XtraScheduler.UI.ChangeAppointmentStatusItem ChangeAppointmentStatusItem1
        {
            get
            {
                return _ChangeAppointmentStatusItem1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _ChangeAppointmentStatusItem1 = value;
            }
        }

        internal virtual DevExpress.XtraScheduler.UI.ChangeAppointmentLabelItem ChangeAppointmentLabelItem1
        {
            get
            {
                return _ChangeAppointmentLabelItem1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _ChangeAppointmentLabelItem1 = value;
            }
        }

        internal virtual DevExpress.XtraScheduler.UI.ToggleRecurrenceItem ToggleRecurrenceItem1
        {
            get
            {
                return _ToggleRecurrenceItem1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _ToggleRecurrenceItem1 = value;
            }
        }

        internal virtual DevExpress.XtraScheduler.UI.ChangeAppointmentReminderItem ChangeAppointmentReminderItem1
        {
            get
            {
                return _ChangeAppointmentReminderItem1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _ChangeAppointmentReminderItem1 = value;
            }
        }

        internal virtual DevExpress.XtraScheduler.UI.RepositoryItemDuration RepositoryItemDuration1
        {
            get
            {
                return _RepositoryItemDuration1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RepositoryItemDuration1 = value;
            }
        }

        internal virtual DevExpress.XtraScheduler.UI.CalendarToolsRibbonPageCategory CalendarToolsRibbonPageCategory1
        {
            get
            {
                return _CalendarToolsRibbonPageCategory1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _CalendarToolsRibbonPageCategory1 = value;
            }
        }

        internal virtual DevExpress.XtraScheduler.UI.HomeRibbonPage HomeRibbonPage1
        {
            get
            {
                return _HomeRibbonPage1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _HomeRibbonPage1 = value;
            }
        }

        internal virtual DevExpress.XtraScheduler.UI.NavigatorRibbonPageGroup NavigatorRibbonPageGroup1
        {
            get
            {
                return _NavigatorRibbonPageGroup1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _NavigatorRibbonPageGroup1 = value;
            }
        }

        internal virtual DevExpress.XtraScheduler.UI.ArrangeRibbonPageGroup ArrangeRibbonPageGroup1
        {
            get
            {
                return _ArrangeRibbonPageGroup1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _ArrangeRibbonPageGroup1 = value;
            }
        }

        internal virtual DevExpress.XtraScheduler.UI.GroupByRibbonPageGroup GroupByRibbonPageGroup1
        {
            get
            {
                return _GroupByRibbonPageGroup1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _GroupByRibbonPageGroup1 = value;
            }
        }

        internal virtual DevExpress.XtraScheduler.UI.TimeScaleRibbonPageGroup TimeScaleRibbonPageGroup1
        {
            get
            {
                return _TimeScaleRibbonPageGroup1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _TimeScaleRibbonPageGroup1 = value;
            }
        }

        internal virtual DevExpress.XtraScheduler.UI.LayoutRibbonPageGroup LayoutRibbonPageGroup1
        {
            get
            {
                return _LayoutRibbonPageGroup1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _LayoutRibbonPageGroup1 = value;
            }
        }

        internal virtual DevExpress.XtraScheduler.UI.ResourcesCheckedListBoxControl ResourcesCheckedListBoxControl1
        {
            get
            {
                return _ResourcesCheckedListBoxControl1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _ResourcesCheckedListBoxControl1 = value;
            }
        }

        internal virtual DevExpress.XtraScheduler.UI.SchedulerBarController SchedulerBarController1
        {
            get
            {
                return _SchedulerBarController1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _SchedulerBarController1 = value;
            }
        }

        internal virtual DevExpress.XtraScheduler.UI.ResourcesComboBoxControl ResourcesComboBoxControl1
        {
            get
            {
                return _ResourcesComboBoxControl1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _ResourcesComboBoxControl1 = value;
            }
        }
    }
}
