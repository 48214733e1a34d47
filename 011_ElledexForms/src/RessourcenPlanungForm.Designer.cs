using System;
using System.Windows.Forms;
using Microsoft.VisualBasic;

namespace Elledex.Forms
{
    public partial class RessourcenPlanungForm : DevExpress.XtraBars.Ribbon.RibbonForm
    {
        internal virtual DevExpress.Xpo.UnitOfWork UnitOfWork1 { get; set; }
        internal virtual DevExpress.XtraBars.Ribbon.ApplicationMenu ApplicationMenu1 { get; set; }
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemShowMasterData { get; set; }
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemShowUserConfig { get; set; }
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemShowConfig { get; set; }
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemSupportanfrage { get; set; }
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemFernwartung { get; set; }
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemCheckUpdate { get; set; }
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemInfo { get; set; }
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemCloseApp { get; set; }
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemClose { get; set; }
        internal virtual DevExpress.XtraScheduler.UI.SwitchToGanttViewItem SwitchToGanttViewItem1 { get; set; }
        internal virtual DevExpress.XtraScheduler.UI.SwitchToAgendaViewItem SwitchToAgendaViewItem1 { get; set; }
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemResetWindowSettings { get; set; }
        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemTimeSpanEdit RepositoryItemTimeSpanEdit1 { get; set; }
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemRefresh { get; set; }
        internal virtual DevExpress.XtraBars.PopupMenu PopupMenuRefresh { get; set; }
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemReloadAppointments { get; set; }
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemReloadAllAppointments { get; set; }
        internal virtual DevExpress.XtraBars.BarEditItem BarEditItemMarquee { get; set; }
        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemMarqueeProgressBar RepositoryItemMarqueeProgressBarWaitForAppointments { get; set; }
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemHelp { get; set; }
        internal virtual DevExpress.XtraBars.BarEditItem BarEditItemProgressBar { get; set; }
        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemProgressBar RepositoryItemProgressBar1 { get; set; }
        internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroupEdit { get; set; }
        internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroupAdditional { get; set; }
        internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroup2 { get; set; }
        internal virtual DevExpress.XtraScheduler.UI.RepositoryItemDayOfWeek RepositoryItemDayOfWeek1 { get; set; }
        internal virtual DevExpress.XtraBars.Ribbon.RibbonStatusBar RibbonStatusBar1 { get; set; }
        internal virtual DevExpress.XtraBars.Docking.DockPanel DockPanelResources { get; set; }
        internal virtual DevExpress.XtraBars.Docking.ControlContainer DockPanel1_Container { get; set; }
        internal virtual DevExpress.XtraEditors.ImageListBoxControl ImageListBoxControlLegend { get; set; }
        internal virtual DevExpress.XtraBars.Docking.DockPanel DockPanelPreview { get; set; }
        internal virtual DevExpress.XtraBars.Docking.ControlContainer DockPanel2_Container { get; set; }
        internal virtual PreviewControl PreviewControl1 { get; set; }

        public RessourcenPlanungForm()
        {
            InitializeComponent();
            Load += RessourcenPlanungForm_Load;
            FormClosing += RessourcenPlanungForm_FormClosing;
            FormClosed += RessourcenPlanungForm_FormClosed;
            BarButtonItemCheckUpdate.ItemClick += BarButtonItemCheckUpdate_ItemClick;
            BarButtonItemCloseApp.ItemClick += BarButtonItemCloseAPP_ItemClick;
            BarButtonItemClose.ItemClick += BarButtonItemClose_ItemClick;
            BarButtonItemFernwartung.ItemClick += BarButtonItemFernwartung_ItemClick;
            BarButtonItemInfo.ItemClick += BarButtonItemInfo_ItemClick;
            BarButtonItemOpenActivity.ItemClick += BarButtonItemOpenActivity_ItemClick;
            BarButtonItemRefresh.ItemClick += BarButtonItemRefresh_ItemClick;
            BarButtonItemShowConfig.ItemClick += BarButtonItemShowConfig_ItemClick;
            BarButtonItemShowMasterData.ItemClick += BarButtonItemShowMasterData_ItemClick;
            BarButtonItemShowUserConfig.ItemClick += BarButtonItemShowUserConfig_ItemClick;
            BarButtonItemSupportanfrage.ItemClick += BarButtonItemSupportanfrage_ItemClick;
            DockPanelPreview.Expanding += DockPanelPreview_Expanding;
        }

        [global::System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            components = new System.ComponentModel.Container();
            var resources = new System.ComponentModel.ComponentResourceManager(typeof(RessourcenPlanungForm));
            var ImageListBoxItemImageOptions1 = new DevExpress.XtraEditors.Controls.ImageListBoxItemImageOptions();
            var ImageListBoxItemImageOptions2 = new DevExpress.XtraEditors.Controls.ImageListBoxItemImageOptions();
            var ImageListBoxItemImageOptions3 = new DevExpress.XtraEditors.Controls.ImageListBoxItemImageOptions();
            var ImageListBoxItemImageOptions4 = new DevExpress.XtraEditors.Controls.ImageListBoxItemImageOptions();
            var ImageListBoxItemImageOptions5 = new DevExpress.XtraEditors.Controls.ImageListBoxItemImageOptions();
            var ImageListBoxItemImageOptions6 = new DevExpress.XtraEditors.Controls.ImageListBoxItemImageOptions();
            var ImageListBoxItemImageOptions7 = new DevExpress.XtraEditors.Controls.ImageListBoxItemImageOptions();
            var ImageListBoxItemImageOptions8 = new DevExpress.XtraEditors.Controls.ImageListBoxItemImageOptions();
            UnitOfWork1 = new DevExpress.Xpo.UnitOfWork(components);
            SchedulerControl1 = new DevExpress.XtraScheduler.SchedulerControl();
            var TimeRuler1 = new DevExpress.XtraScheduler.TimeRuler();
            var TimeRuler2 = new DevExpress.XtraScheduler.TimeRuler();
            var TimeRuler3 = new DevExpress.XtraScheduler.TimeRuler();
            SchedulerDataStorage1 = new DevExpress.XtraScheduler.SchedulerDataStorage(components);
            RibbonControl1 = new DevExpress.XtraBars.Ribbon.RibbonControl();
            ApplicationMenu1 = new DevExpress.XtraBars.Ribbon.ApplicationMenu(components);
            BarButtonItemShowMasterData = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemShowUserConfig = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemShowConfig = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemSupportanfrage = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemFernwartung = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemCheckUpdate = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemInfo = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemCloseApp = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemClose = new DevExpress.XtraBars.BarButtonItem();
            OpenScheduleItem1 = new DevExpress.XtraScheduler.UI.OpenScheduleItem();
            SaveScheduleItem1 = new DevExpress.XtraScheduler.UI.SaveScheduleItem();
            PrintPreviewItem1 = new DevExpress.XtraScheduler.UI.PrintPreviewItem();
            PrintItem1 = new DevExpress.XtraScheduler.UI.PrintItem();
            PrintPageSetupItem1 = new DevExpress.XtraScheduler.UI.PrintPageSetupItem();
            NewAppointmentItem1 = new DevExpress.XtraScheduler.UI.NewAppointmentItem();
            NewRecurringAppointmentItem1 = new DevExpress.XtraScheduler.UI.NewRecurringAppointmentItem();
            NavigateViewBackwardItem1 = new DevExpress.XtraScheduler.UI.NavigateViewBackwardItem();
            NavigateViewForwardItem1 = new DevExpress.XtraScheduler.UI.NavigateViewForwardItem();
            GotoTodayItem1 = new DevExpress.XtraScheduler.UI.GotoTodayItem();
            ViewZoomInItem1 = new DevExpress.XtraScheduler.UI.ViewZoomInItem();
            ViewZoomOutItem1 = new DevExpress.XtraScheduler.UI.ViewZoomOutItem();
            SwitchToDayViewItem1 = new DevExpress.XtraScheduler.UI.SwitchToDayViewItem();
            SwitchToWorkWeekViewItem1 = new DevExpress.XtraScheduler.UI.SwitchToWorkWeekViewItem();
            SwitchToWeekViewItem1 = new DevExpress.XtraScheduler.UI.SwitchToWeekViewItem();
            SwitchToFullWeekViewItem1 = new DevExpress.XtraScheduler.UI.SwitchToFullWeekViewItem();
            SwitchToMonthViewItem1 = new DevExpress.XtraScheduler.UI.SwitchToMonthViewItem();
            SwitchToTimelineViewItem1 = new DevExpress.XtraScheduler.UI.SwitchToTimelineViewItem();
            GroupByNoneItem1 = new DevExpress.XtraScheduler.UI.GroupByNoneItem();
            GroupByResourceItem1 = new DevExpress.XtraScheduler.UI.GroupByResourceItem();
            SwitchTimeScalesItem1 = new DevExpress.XtraScheduler.UI.SwitchTimeScalesItem();
            ChangeScaleWidthItem1 = new DevExpress.XtraScheduler.UI.ChangeScaleWidthItem();
            RepositoryItemSpinEdit1 = new DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit();
            SwitchTimeScalesCaptionItem1 = new DevExpress.XtraScheduler.UI.SwitchTimeScalesCaptionItem();
            SwitchCompressWeekendItem1 = new DevExpress.XtraScheduler.UI.SwitchCompressWeekendItem();
            SwitchShowWorkTimeOnlyItem1 = new DevExpress.XtraScheduler.UI.SwitchShowWorkTimeOnlyItem();
            SwitchCellsAutoHeightItem1 = new DevExpress.XtraScheduler.UI.SwitchCellsAutoHeightItem();
            ChangeSnapToCellsUIItem1 = new DevExpress.XtraScheduler.UI.ChangeSnapToCellsUIItem();
            EditAppointmentQueryItem1 = new DevExpress.XtraScheduler.UI.EditAppointmentQueryItem();
            EditOccurrenceUICommandItem1 = new DevExpress.XtraScheduler.UI.EditOccurrenceUICommandItem();
            EditSeriesUICommandItem1 = new DevExpress.XtraScheduler.UI.EditSeriesUICommandItem();
            DeleteAppointmentsItem1 = new DevExpress.XtraScheduler.UI.DeleteAppointmentsItem();
            DeleteOccurrenceItem1 = new DevExpress.XtraScheduler.UI.DeleteOccurrenceItem();
            DeleteSeriesItem1 = new DevExpress.XtraScheduler.UI.DeleteSeriesItem();
            SplitAppointmentItem1 = new DevExpress.XtraScheduler.UI.SplitAppointmentItem();
            ChangeAppointmentStatusItem1 = new DevExpress.XtraScheduler.UI.ChangeAppointmentStatusItem();
            ChangeAppointmentLabelItem1 = new DevExpress.XtraScheduler.UI.ChangeAppointmentLabelItem();
            ToggleRecurrenceItem1 = new DevExpress.XtraScheduler.UI.ToggleRecurrenceItem();
            ChangeAppointmentReminderItem1 = new DevExpress.XtraScheduler.UI.ChangeAppointmentReminderItem();
            RepositoryItemDuration1 = new DevExpress.XtraScheduler.UI.RepositoryItemDuration();
            SwitchToGanttViewItem1 = new DevExpress.XtraScheduler.UI.SwitchToGanttViewItem();
            SwitchToAgendaViewItem1 = new DevExpress.XtraScheduler.UI.SwitchToAgendaViewItem();
            BarButtonItemResetWindowSettings = new DevExpress.XtraBars.BarButtonItem();
            BarEditItemSetDuration = new DevExpress.XtraBars.BarEditItem();
            var SuperToolTip1 = new DevExpress.Utils.SuperToolTip();
            var ToolTipTitleItem1 = new DevExpress.Utils.ToolTipTitleItem();
            var ToolTipItem1 = new DevExpress.Utils.ToolTipItem();
            RepositoryItemTimeSpanEdit1 = new DevExpress.XtraEditors.Repository.RepositoryItemTimeSpanEdit();
            BarButtonItemRefresh = new DevExpress.XtraBars.BarButtonItem();
            PopupMenuRefresh = new DevExpress.XtraBars.PopupMenu(components);
            BarButtonItemReloadAppointments = new DevExpress.XtraBars.BarButtonItem();
            var SuperToolTip2 = new DevExpress.Utils.SuperToolTip();
            var ToolTipItem2 = new DevExpress.Utils.ToolTipItem();
            BarButtonItemReloadAllAppointments = new DevExpress.XtraBars.BarButtonItem();
            var SuperToolTip3 = new DevExpress.Utils.SuperToolTip();
            var ToolTipItem3 = new DevExpress.Utils.ToolTipItem();
            BarEditItemMarquee = new DevExpress.XtraBars.BarEditItem();
            RepositoryItemMarqueeProgressBarWaitForAppointments = new DevExpress.XtraEditors.Repository.RepositoryItemMarqueeProgressBar();
            BarButtonItemOpenActivity = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemOpenAppointment = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemDeleteAppointment = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemHelp = new DevExpress.XtraBars.BarButtonItem();
            BarEditItemProgressBar = new DevExpress.XtraBars.BarEditItem();
            RepositoryItemProgressBar1 = new DevExpress.XtraEditors.Repository.RepositoryItemProgressBar();
            CalendarToolsRibbonPageCategory1 = new DevExpress.XtraScheduler.UI.CalendarToolsRibbonPageCategory();
            HomeRibbonPage1 = new DevExpress.XtraScheduler.UI.HomeRibbonPage();
            NavigatorRibbonPageGroup1 = new DevExpress.XtraScheduler.UI.NavigatorRibbonPageGroup();
            ArrangeRibbonPageGroup1 = new DevExpress.XtraScheduler.UI.ArrangeRibbonPageGroup();
            GroupByRibbonPageGroup1 = new DevExpress.XtraScheduler.UI.GroupByRibbonPageGroup();
            TimeScaleRibbonPageGroup1 = new DevExpress.XtraScheduler.UI.TimeScaleRibbonPageGroup();
            LayoutRibbonPageGroup1 = new DevExpress.XtraScheduler.UI.LayoutRibbonPageGroup();
            RibbonPageGroupEdit = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            RibbonPageGroupAdditional = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            RibbonPageGroup2 = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            RepositoryItemDayOfWeek1 = new DevExpress.XtraScheduler.UI.RepositoryItemDayOfWeek();
            RibbonStatusBar1 = new DevExpress.XtraBars.Ribbon.RibbonStatusBar();
            ResourcesCheckedListBoxControl1 = new DevExpress.XtraScheduler.UI.ResourcesCheckedListBoxControl();
            SchedulerBarController1 = new DevExpress.XtraScheduler.UI.SchedulerBarController(components);
            ResourcesComboBoxControl1 = new DevExpress.XtraScheduler.UI.ResourcesComboBoxControl();
            DockManager1 = new DevExpress.XtraBars.Docking.DockManager(components);
            DockPanelResources = new DevExpress.XtraBars.Docking.DockPanel();
            DockPanel1_Container = new DevExpress.XtraBars.Docking.ControlContainer();
            ImageListBoxControlLegend = new DevExpress.XtraEditors.ImageListBoxControl();
            DockPanelPreview = new DevExpress.XtraBars.Docking.DockPanel();
            DockPanel2_Container = new DevExpress.XtraBars.Docking.ControlContainer();
            PreviewControl1 = new PreviewControl();
            PopupMenuAppointments = new DevExpress.XtraBars.PopupMenu(components);
            var XPView1 = new DevExpress.Xpo.XPView(components);
            ((System.ComponentModel.ISupportInitialize)XPView1).BeginInit();
            ((System.ComponentModel.ISupportInitialize)UnitOfWork1).BeginInit();
            ((System.ComponentModel.ISupportInitialize)SchedulerControl1).BeginInit();
            ((System.ComponentModel.ISupportInitialize)SchedulerDataStorage1).BeginInit();
            ((System.ComponentModel.ISupportInitialize)RibbonControl1).BeginInit();
            ((System.ComponentModel.ISupportInitialize)ApplicationMenu1).BeginInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemSpinEdit1).BeginInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemDuration1).BeginInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemTimeSpanEdit1).BeginInit();
            ((System.ComponentModel.ISupportInitialize)PopupMenuRefresh).BeginInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemMarqueeProgressBarWaitForAppointments).BeginInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemProgressBar1).BeginInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemDayOfWeek1).BeginInit();
            ((System.ComponentModel.ISupportInitialize)ResourcesCheckedListBoxControl1).BeginInit();
            ((System.ComponentModel.ISupportInitialize)SchedulerBarController1).BeginInit();
            ((System.ComponentModel.ISupportInitialize)ResourcesComboBoxControl1.Properties).BeginInit();
            ((System.ComponentModel.ISupportInitialize)DockManager1).BeginInit();
            DockPanelResources.SuspendLayout();
            DockPanel1_Container.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)ImageListBoxControlLegend).BeginInit();
            DockPanelPreview.SuspendLayout();
            DockPanel2_Container.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)PopupMenuAppointments).BeginInit();
            SuspendLayout();
            // 
            // XPView1
            // 
            XPView1.CriteriaString = "[StartDate] > #2019-10-21# And [StartDate] < #2019-12-21#";
            XPView1.ObjectType = typeof(Elledex.Core.Items.XPOActivity);
            XPView1.Properties.AddRange(new DevExpress.Xpo.ViewProperty[] { new DevExpress.Xpo.ViewProperty("Zuständig", DevExpress.Xpo.SortDirection.None, "[VorgangZustaendig]", false, true), new DevExpress.Xpo.ViewProperty(STR_OITaskID, DevExpress.Xpo.SortDirection.None, "[OITaskID]", false, true), new DevExpress.Xpo.ViewProperty("Fällig", DevExpress.Xpo.SortDirection.None, "[DueDate]", false, true), new DevExpress.Xpo.ViewProperty("Start", DevExpress.Xpo.SortDirection.None, "[StartDate]", false, true), new DevExpress.Xpo.ViewProperty("Outlook Status", DevExpress.Xpo.SortDirection.None, "[Status]", false, true), new DevExpress.Xpo.ViewProperty("Status", DevExpress.Xpo.SortDirection.None, "[OIStatus]", false, true), new DevExpress.Xpo.ViewProperty("Betreff", DevExpress.Xpo.SortDirection.None, "[Subject]", false, true), new DevExpress.Xpo.ViewProperty("End", DevExpress.Xpo.SortDirection.None, "Now()", false, true) });
            XPView1.Session = UnitOfWork1;
            XPView1.Sorting.AddRange(new DevExpress.Xpo.SortProperty[] { new DevExpress.Xpo.SortProperty("[OITaskID]", DevExpress.Xpo.DB.SortingDirection.Ascending) });
            // 
            // UnitOfWork1
            // 
            UnitOfWork1.AutoCreateOption = DevExpress.Xpo.DB.AutoCreateOption.None;
            // 
            // SchedulerControl1
            // 
            SchedulerControl1.ActiveViewType = DevExpress.XtraScheduler.SchedulerViewType.WorkWeek;
            SchedulerControl1.DataStorage = SchedulerDataStorage1;
            SchedulerControl1.Dock = DockStyle.Fill;
            SchedulerControl1.GroupType = DevExpress.XtraScheduler.SchedulerGroupType.Resource;
            SchedulerControl1.Location = new System.Drawing.Point(229, 158);
            SchedulerControl1.MenuManager = RibbonControl1;
            SchedulerControl1.Name = "SchedulerControl1";
            SchedulerControl1.OptionsCustomization.AllowAppointmentCopy = DevExpress.XtraScheduler.UsedAppointmentType.None;
            SchedulerControl1.OptionsCustomization.AllowAppointmentCreate = DevExpress.XtraScheduler.UsedAppointmentType.None;
            SchedulerControl1.OptionsCustomization.AllowAppointmentDelete = DevExpress.XtraScheduler.UsedAppointmentType.Outlook;
            SchedulerControl1.OptionsCustomization.AllowAppointmentDrag = DevExpress.XtraScheduler.UsedAppointmentType.Outlook;
            SchedulerControl1.OptionsCustomization.AllowAppointmentDragBetweenResources = DevExpress.XtraScheduler.UsedAppointmentType.Outlook;
            SchedulerControl1.OptionsCustomization.AllowAppointmentEdit = DevExpress.XtraScheduler.UsedAppointmentType.Outlook;
            SchedulerControl1.OptionsCustomization.AllowAppointmentMultiSelect = false;
            SchedulerControl1.OptionsCustomization.AllowAppointmentResize = DevExpress.XtraScheduler.UsedAppointmentType.Outlook;
            SchedulerControl1.OptionsCustomization.AllowInplaceEditor = DevExpress.XtraScheduler.UsedAppointmentType.Custom;
            SchedulerControl1.Size = new System.Drawing.Size(431, 417);
            SchedulerControl1.Start = new DateTime(2019, 11, 25, 0, 0, 0, 0);
            SchedulerControl1.TabIndex = 0;
            SchedulerControl1.Text = "SchedulerControl1";
            SchedulerControl1.Views.AgendaView.Enabled = false;
            SchedulerControl1.Views.DayView.ShowWorkTimeOnly = true;
            SchedulerControl1.Views.DayView.TimeRulers.Add(TimeRuler1);
            SchedulerControl1.Views.DayView.TimeScale = System.TimeSpan.Parse("00:15:00");
            SchedulerControl1.Views.FullWeekView.Enabled = true;
            SchedulerControl1.Views.FullWeekView.ShowWorkTimeOnly = true;
            SchedulerControl1.Views.FullWeekView.TimeRulers.Add(TimeRuler2);
            SchedulerControl1.Views.GanttView.Enabled = false;
            SchedulerControl1.Views.WorkWeekView.ShowWorkTimeOnly = true;
            SchedulerControl1.Views.WorkWeekView.TimeRulers.Add(TimeRuler3);
            // 
            // SchedulerDataStorage1
            // 
            SchedulerDataStorage1.AppointmentDependencies.AutoReload = false;
            SchedulerDataStorage1.Appointments.Mappings.Description = STR_OITaskID;
            SchedulerDataStorage1.Appointments.Mappings.End = "End";
            SchedulerDataStorage1.Appointments.Mappings.Label = "Zuständig";
            SchedulerDataStorage1.Appointments.Mappings.Location = "Zuständig";
            SchedulerDataStorage1.Appointments.Mappings.ResourceId = "Zuständig";
            SchedulerDataStorage1.Appointments.Mappings.Start = "Start";
            SchedulerDataStorage1.Appointments.Mappings.Status = null;
            SchedulerDataStorage1.Appointments.Mappings.Subject = "Betreff";
            SchedulerDataStorage1.Appointments.Mappings.Type = null;
            // 
            // SchedulerDataStorage1
            // 
            SchedulerDataStorage1.Resources.Mappings.Caption = "Zuständig";
            SchedulerDataStorage1.Resources.Mappings.ParentId = "Zuständig";
            // 
            // RibbonControl1
            // 
            RibbonControl1.ApplicationButtonDropDownControl = ApplicationMenu1;
            RibbonControl1.ApplicationButtonText = "Datei";
            RibbonControl1.ExpandCollapseItem.Id = 0;
            RibbonControl1.Items.AddRange(new DevExpress.XtraBars.BarItem[] { RibbonControl1.ExpandCollapseItem, RibbonControl1.SearchEditItem, OpenScheduleItem1, SaveScheduleItem1, PrintPreviewItem1, PrintItem1, PrintPageSetupItem1, NewAppointmentItem1, NewRecurringAppointmentItem1, NavigateViewBackwardItem1, NavigateViewForwardItem1, GotoTodayItem1, ViewZoomInItem1, ViewZoomOutItem1, SwitchToDayViewItem1, SwitchToWorkWeekViewItem1, SwitchToWeekViewItem1, SwitchToFullWeekViewItem1, SwitchToMonthViewItem1, SwitchToTimelineViewItem1, GroupByNoneItem1, GroupByResourceItem1, SwitchTimeScalesItem1, ChangeScaleWidthItem1, SwitchTimeScalesCaptionItem1, SwitchCompressWeekendItem1, SwitchShowWorkTimeOnlyItem1, SwitchCellsAutoHeightItem1, ChangeSnapToCellsUIItem1, EditAppointmentQueryItem1, EditOccurrenceUICommandItem1, EditSeriesUICommandItem1, DeleteAppointmentsItem1, DeleteOccurrenceItem1, DeleteSeriesItem1, SplitAppointmentItem1, ChangeAppointmentStatusItem1, ChangeAppointmentLabelItem1, ToggleRecurrenceItem1, ChangeAppointmentReminderItem1, SwitchToGanttViewItem1, SwitchToAgendaViewItem1, BarButtonItemResetWindowSettings, BarEditItemSetDuration, BarButtonItemRefresh, BarEditItemMarquee, BarButtonItemShowMasterData, BarButtonItemShowUserConfig, BarButtonItemShowConfig, BarButtonItemSupportanfrage, BarButtonItemFernwartung, BarButtonItemCheckUpdate, BarButtonItemInfo, BarButtonItemClose, BarButtonItemCloseApp, BarButtonItemReloadAllAppointments, BarButtonItemOpenActivity, BarButtonItemOpenAppointment, BarButtonItemDeleteAppointment, BarButtonItemReloadAppointments, BarButtonItemHelp, BarEditItemProgressBar });
            RibbonControl1.Location = new System.Drawing.Point(0, 0);
            RibbonControl1.MaxItemId = 71;
            RibbonControl1.Name = "RibbonControl1";
            RibbonControl1.PageCategories.AddRange(new DevExpress.XtraBars.Ribbon.RibbonPageCategory[] { CalendarToolsRibbonPageCategory1 });
            RibbonControl1.Pages.AddRange(new DevExpress.XtraBars.Ribbon.RibbonPage[] { HomeRibbonPage1 });
            RibbonControl1.RepositoryItems.AddRange(new DevExpress.XtraEditors.Repository.RepositoryItem[] { RepositoryItemSpinEdit1, RepositoryItemDuration1, RepositoryItemTimeSpanEdit1, RepositoryItemDayOfWeek1, RepositoryItemMarqueeProgressBarWaitForAppointments, RepositoryItemProgressBar1 });
            RibbonControl1.Size = new System.Drawing.Size(923, 158);
            RibbonControl1.StatusBar = RibbonStatusBar1;
            RibbonControl1.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonControlStyle.Office2019;
            // 
            // ApplicationMenu1
            // 
            ApplicationMenu1.ItemLinks.Add(BarButtonItemShowMasterData);
            ApplicationMenu1.ItemLinks.Add(BarButtonItemShowUserConfig, true);
            ApplicationMenu1.ItemLinks.Add(BarButtonItemShowConfig);
            ApplicationMenu1.ItemLinks.Add(BarButtonItemSupportanfrage, true);
            ApplicationMenu1.ItemLinks.Add(BarButtonItemFernwartung);
            ApplicationMenu1.ItemLinks.Add(BarButtonItemCheckUpdate);
            ApplicationMenu1.ItemLinks.Add(BarButtonItemInfo);
            ApplicationMenu1.ItemLinks.Add(BarButtonItemCloseApp, true);
            ApplicationMenu1.ItemLinks.Add(BarButtonItemClose, true);
            ApplicationMenu1.Name = "ApplicationMenu1";
            ApplicationMenu1.Ribbon = RibbonControl1;
            // 
            // BarButtonItemShowMasterData
            // 
            BarButtonItemShowMasterData.Caption = "Stammdaten";
            BarButtonItemShowMasterData.Id = 53;
            BarButtonItemShowMasterData.ImageOptions.ImageUri.Uri = "AllowUsersToEditRanges";
            BarButtonItemShowMasterData.Name = "BarButtonItemShowMasterData";
            // 
            // BarButtonItemShowUserConfig
            // 
            BarButtonItemShowUserConfig.Caption = "Benutzer Konfiguration";
            BarButtonItemShowUserConfig.Id = 54;
            BarButtonItemShowUserConfig.ImageOptions.ImageUri.Uri = "Actions_Settings";
            BarButtonItemShowUserConfig.Name = "BarButtonItemShowUserConfig";
            // 
            // BarButtonItemShowConfig
            // 
            BarButtonItemShowConfig.Caption = "Globale Konfiguration";
            BarButtonItemShowConfig.Id = 55;
            BarButtonItemShowConfig.ImageOptions.ImageUri.Uri = "ViewSettings";
            BarButtonItemShowConfig.Name = "BarButtonItemShowConfig";
            // 
            // BarButtonItemSupportanfrage
            // 
            BarButtonItemSupportanfrage.Caption = "Supportanfrage";
            BarButtonItemSupportanfrage.Id = 56;
            BarButtonItemSupportanfrage.ImageOptions.ImageUri.Uri = "Support";
            BarButtonItemSupportanfrage.Name = "BarButtonItemSupportanfrage";
            // 
            // BarButtonItemFernwartung
            // 
            BarButtonItemFernwartung.Caption = "Fernwartung starten";
            BarButtonItemFernwartung.Id = 57;
            BarButtonItemFernwartung.ImageOptions.Image = global::Elledex.Forms.My.Resources.Resources.pcvisit;
            BarButtonItemFernwartung.Name = "BarButtonItemFernwartung";
            // 
            // BarButtonItemCheckUpdate
            // 
            BarButtonItemCheckUpdate.Caption = "Auf Update prüfen";
            BarButtonItemCheckUpdate.Id = 58;
            BarButtonItemCheckUpdate.ImageOptions.Image = global::Elledex.Forms.My.Resources.Resources.cloud_arrow_down;
            BarButtonItemCheckUpdate.ImageOptions.LargeImage = global::Elledex.Forms.My.Resources.Resources.cloud_arrow_down32;
            BarButtonItemCheckUpdate.Name = "BarButtonItemCheckUpdate";
            // 
            // BarButtonItemInfo
            // 
            BarButtonItemInfo.Caption = "Info";
            BarButtonItemInfo.Id = 59;
            BarButtonItemInfo.ImageOptions.ImageUri.Uri = "Actions_Info";
            BarButtonItemInfo.Name = "BarButtonItemInfo";
            // 
            // BarButtonItemCloseApp
            // 
            BarButtonItemCloseApp.Caption = "Elledex beenden";
            BarButtonItemCloseApp.Id = 61;
            BarButtonItemCloseApp.ImageOptions.ImageUri.Uri = "Action_Exit";
            BarButtonItemCloseApp.Name = "BarButtonItemCloseApp";
            // 
            // BarButtonItemClose
            // 
            BarButtonItemClose.Caption = "Schließen";
            BarButtonItemClose.Id = 60;
            BarButtonItemClose.ImageOptions.ImageUri.Uri = "Close";
            BarButtonItemClose.Name = "BarButtonItemClose";
            // 
            // OpenScheduleItem1
            // 
            OpenScheduleItem1.Id = 1;
            OpenScheduleItem1.Name = "OpenScheduleItem1";
            // 
            // SaveScheduleItem1
            // 
            SaveScheduleItem1.Id = 2;
            SaveScheduleItem1.Name = "SaveScheduleItem1";
            // 
            // PrintPreviewItem1
            // 
            PrintPreviewItem1.Id = 3;
            PrintPreviewItem1.Name = "PrintPreviewItem1";
            // 
            // PrintItem1
            // 
            PrintItem1.Id = 4;
            PrintItem1.Name = "PrintItem1";
            // 
            // PrintPageSetupItem1
            // 
            PrintPageSetupItem1.Id = 5;
            PrintPageSetupItem1.Name = "PrintPageSetupItem1";
            // 
            // NewAppointmentItem1
            // 
            NewAppointmentItem1.Id = 6;
            NewAppointmentItem1.Name = "NewAppointmentItem1";
            // 
            // NewRecurringAppointmentItem1
            // 
            NewRecurringAppointmentItem1.Id = 7;
            NewRecurringAppointmentItem1.Name = "NewRecurringAppointmentItem1";
            // 
            // NavigateViewBackwardItem1
            // 
            NavigateViewBackwardItem1.Id = 8;
            NavigateViewBackwardItem1.Name = "NavigateViewBackwardItem1";
            // 
            // NavigateViewForwardItem1
            // 
            NavigateViewForwardItem1.Id = 9;
            NavigateViewForwardItem1.ImageOptions.ImageUri.Uri = "Action_Navigation_History_Forward";
            NavigateViewForwardItem1.Name = "NavigateViewForwardItem1";
            // 
            // GotoTodayItem1
            // 
            GotoTodayItem1.Id = 10;
            GotoTodayItem1.Name = "GotoTodayItem1";
            // 
            // ViewZoomInItem1
            // 
            ViewZoomInItem1.Id = 11;
            ViewZoomInItem1.Name = "ViewZoomInItem1";
            // 
            // ViewZoomOutItem1
            // 
            ViewZoomOutItem1.Id = 12;
            ViewZoomOutItem1.Name = "ViewZoomOutItem1";
            // 
            // SwitchToDayViewItem1
            // 
            SwitchToDayViewItem1.Id = 13;
            SwitchToDayViewItem1.Name = "SwitchToDayViewItem1";
            // 
            // SwitchToWorkWeekViewItem1
            // 
            SwitchToWorkWeekViewItem1.Id = 14;
            SwitchToWorkWeekViewItem1.Name = "SwitchToWorkWeekViewItem1";
            // 
            // SwitchToWeekViewItem1
            // 
            SwitchToWeekViewItem1.Caption = "&Wochenansicht (kompakt)";
            SwitchToWeekViewItem1.Id = 15;
            SwitchToWeekViewItem1.Name = "SwitchToWeekViewItem1";
            // 
            // SwitchToFullWeekViewItem1
            // 
            SwitchToFullWeekViewItem1.Id = 16;
            SwitchToFullWeekViewItem1.Name = "SwitchToFullWeekViewItem1";
            // 
            // SwitchToMonthViewItem1
            // 
            SwitchToMonthViewItem1.Id = 17;
            SwitchToMonthViewItem1.Name = "SwitchToMonthViewItem1";
            // 
            // SwitchToTimelineViewItem1
            // 
            SwitchToTimelineViewItem1.Id = 18;
            SwitchToTimelineViewItem1.Name = "SwitchToTimelineViewItem1";
            // 
            // GroupByNoneItem1
            // 
            GroupByNoneItem1.Id = 21;
            GroupByNoneItem1.Name = "GroupByNoneItem1";
            // 
            // GroupByResourceItem1
            // 
            GroupByResourceItem1.Id = 23;
            GroupByResourceItem1.Name = "GroupByResourceItem1";
            // 
            // SwitchTimeScalesItem1
            // 
            SwitchTimeScalesItem1.Id = 24;
            SwitchTimeScalesItem1.Name = "SwitchTimeScalesItem1";
            // 
            // ChangeScaleWidthItem1
            // 
            ChangeScaleWidthItem1.Edit = RepositoryItemSpinEdit1;
            ChangeScaleWidthItem1.Id = 25;
            ChangeScaleWidthItem1.Name = "ChangeScaleWidthItem1";
            ChangeScaleWidthItem1.UseCommandCaption = true;
            // 
            // RepositoryItemSpinEdit1
            // 
            RepositoryItemSpinEdit1.AutoHeight = false;
            RepositoryItemSpinEdit1.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] { new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo) });
            RepositoryItemSpinEdit1.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Buffered;
            RepositoryItemSpinEdit1.MaxValue = new decimal(new int[] { 200, 0, 0, 0 });
            RepositoryItemSpinEdit1.MinValue = new decimal(new int[] { 10, 0, 0, 0 });
            RepositoryItemSpinEdit1.Name = "RepositoryItemSpinEdit1";
            // 
            // SwitchTimeScalesCaptionItem1
            // 
            SwitchTimeScalesCaptionItem1.Id = 26;
            SwitchTimeScalesCaptionItem1.Name = "SwitchTimeScalesCaptionItem1";
            // 
            // SwitchCompressWeekendItem1
            // 
            SwitchCompressWeekendItem1.Id = 27;
            SwitchCompressWeekendItem1.Name = "SwitchCompressWeekendItem1";
            // 
            // SwitchShowWorkTimeOnlyItem1
            // 
            SwitchShowWorkTimeOnlyItem1.Id = 28;
            SwitchShowWorkTimeOnlyItem1.Name = "SwitchShowWorkTimeOnlyItem1";
            // 
            // SwitchCellsAutoHeightItem1
            // 
            SwitchCellsAutoHeightItem1.Id = 29;
            SwitchCellsAutoHeightItem1.Name = "SwitchCellsAutoHeightItem1";
            // 
            // ChangeSnapToCellsUIItem1
            // 
            ChangeSnapToCellsUIItem1.Id = 30;
            ChangeSnapToCellsUIItem1.Name = "ChangeSnapToCellsUIItem1";
            // 
            // EditAppointmentQueryItem1
            // 
            EditAppointmentQueryItem1.Id = 31;
            EditAppointmentQueryItem1.LinksPersistInfo.AddRange(new DevExpress.XtraBars.LinkPersistInfo[] { new DevExpress.XtraBars.LinkPersistInfo(EditOccurrenceUICommandItem1), new DevExpress.XtraBars.LinkPersistInfo(EditSeriesUICommandItem1) });
            EditAppointmentQueryItem1.Name = "EditAppointmentQueryItem1";
            EditAppointmentQueryItem1.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph;
            // 
            // EditOccurrenceUICommandItem1
            // 
            EditOccurrenceUICommandItem1.Id = 32;
            EditOccurrenceUICommandItem1.Name = "EditOccurrenceUICommandItem1";
            // 
            // EditSeriesUICommandItem1
            // 
            EditSeriesUICommandItem1.Id = 33;
            EditSeriesUICommandItem1.Name = "EditSeriesUICommandItem1";
            // 
            // DeleteAppointmentsItem1
            // 
            DeleteAppointmentsItem1.Id = 34;
            DeleteAppointmentsItem1.LinksPersistInfo.AddRange(new DevExpress.XtraBars.LinkPersistInfo[] { new DevExpress.XtraBars.LinkPersistInfo(DeleteOccurrenceItem1), new DevExpress.XtraBars.LinkPersistInfo(DeleteSeriesItem1) });
            DeleteAppointmentsItem1.Name = "DeleteAppointmentsItem1";
            DeleteAppointmentsItem1.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph;
            // 
            // DeleteOccurrenceItem1
            // 
            DeleteOccurrenceItem1.Id = 35;
            DeleteOccurrenceItem1.Name = "DeleteOccurrenceItem1";
            // 
            // DeleteSeriesItem1
            // 
            DeleteSeriesItem1.Id = 36;
            DeleteSeriesItem1.Name = "DeleteSeriesItem1";
            // 
            // SplitAppointmentItem1
            // 
            SplitAppointmentItem1.Id = 37;
            SplitAppointmentItem1.Name = "SplitAppointmentItem1";
            // 
            // ChangeAppointmentStatusItem1
            // 
            ChangeAppointmentStatusItem1.Id = 38;
            ChangeAppointmentStatusItem1.Name = "ChangeAppointmentStatusItem1";
            // 
            // ChangeAppointmentLabelItem1
            // 
            ChangeAppointmentLabelItem1.Id = 39;
            ChangeAppointmentLabelItem1.Name = "ChangeAppointmentLabelItem1";
            // 
            // ToggleRecurrenceItem1
            // 
            ToggleRecurrenceItem1.Id = 40;
            ToggleRecurrenceItem1.Name = "ToggleRecurrenceItem1";
            // 
            // ChangeAppointmentReminderItem1
            // 
            ChangeAppointmentReminderItem1.Edit = RepositoryItemDuration1;
            ChangeAppointmentReminderItem1.Id = 41;
            ChangeAppointmentReminderItem1.Name = "ChangeAppointmentReminderItem1";
            // 
            // RepositoryItemDuration1
            // 
            RepositoryItemDuration1.AllowNullInput = DevExpress.Utils.DefaultBoolean.False;
            RepositoryItemDuration1.AutoHeight = false;
            RepositoryItemDuration1.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] { new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo) });
            RepositoryItemDuration1.DisabledStateText = null;
            RepositoryItemDuration1.Name = "RepositoryItemDuration1";
            RepositoryItemDuration1.ShowEmptyItem = true;
            RepositoryItemDuration1.ValidateOnEnterKey = true;
            // 
            // SwitchToGanttViewItem1
            // 
            SwitchToGanttViewItem1.Id = 42;
            SwitchToGanttViewItem1.Name = "SwitchToGanttViewItem1";
            // 
            // SwitchToAgendaViewItem1
            // 
            SwitchToAgendaViewItem1.Id = 43;
            SwitchToAgendaViewItem1.Name = "SwitchToAgendaViewItem1";
            // 
            // BarButtonItemResetWindowSettings
            // 
            BarButtonItemResetWindowSettings.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right;
            BarButtonItemResetWindowSettings.Caption = "Fenster wiederherstellen";
            BarButtonItemResetWindowSettings.Id = 45;
            BarButtonItemResetWindowSettings.ImageOptions.ImageUri.Uri = "Action_ResetViewSettings";
            BarButtonItemResetWindowSettings.Name = "BarButtonItemResetWindowSettings";
            // 
            // BarEditItemSetDuration
            // 
            BarEditItemSetDuration.Caption = "Dauer:";
            BarEditItemSetDuration.Edit = RepositoryItemTimeSpanEdit1;
            BarEditItemSetDuration.EditWidth = 75;
            BarEditItemSetDuration.Id = 46;
            BarEditItemSetDuration.Name = "BarEditItemSetDuration";
            ToolTipTitleItem1.Text = "Dauer";
            ToolTipItem1.LeftIndent = 6;
            ToolTipItem1.Text = "Dauer des aktiven Vorganges setzen.";
            SuperToolTip1.Items.Add(ToolTipTitleItem1);
            SuperToolTip1.Items.Add(ToolTipItem1);
            BarEditItemSetDuration.SuperTip = SuperToolTip1;
            // 
            // RepositoryItemTimeSpanEdit1
            // 
            RepositoryItemTimeSpanEdit1.AutoHeight = false;
            RepositoryItemTimeSpanEdit1.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] { new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo) });
            RepositoryItemTimeSpanEdit1.Mask.BeepOnError = true;
            RepositoryItemTimeSpanEdit1.Mask.EditMask = "d:HH:mm";
            RepositoryItemTimeSpanEdit1.Mask.IgnoreMaskBlank = false;
            RepositoryItemTimeSpanEdit1.Mask.UseMaskAsDisplayFormat = true;
            RepositoryItemTimeSpanEdit1.MinMinutes = 15;
            RepositoryItemTimeSpanEdit1.Name = "RepositoryItemTimeSpanEdit1";
            RepositoryItemTimeSpanEdit1.TimeEditStyle = DevExpress.XtraEditors.Repository.TimeEditStyle.SpinButtons;
            // 
            // BarButtonItemRefresh
            // 
            BarButtonItemRefresh.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown;
            BarButtonItemRefresh.Caption = "Aktualisieren";
            BarButtonItemRefresh.DropDownControl = PopupMenuRefresh;
            BarButtonItemRefresh.Id = 48;
            BarButtonItemRefresh.ImageOptions.SvgImage = global::Elledex.Forms.My.Resources.Resources.Refresh;
            BarButtonItemRefresh.Name = "BarButtonItemRefresh";
            BarButtonItemRefresh.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large;
            // 
            // PopupMenuRefresh
            // 
            PopupMenuRefresh.ItemLinks.Add(BarButtonItemReloadAppointments);
            PopupMenuRefresh.ItemLinks.Add(BarButtonItemReloadAllAppointments);
            PopupMenuRefresh.Name = "PopupMenuRefresh";
            PopupMenuRefresh.Ribbon = RibbonControl1;
            // 
            // BarButtonItemReloadAppointments
            // 
            BarButtonItemReloadAppointments.Caption = "Termine neu einlesen";
            BarButtonItemReloadAppointments.Id = 68;
            BarButtonItemReloadAppointments.Name = "BarButtonItemreloadAppointments";
            ToolTipItem2.Text = "Termine neu einlesen mit Berücksichtigung des voreingestellten Zeitraumes (Standard)";
            SuperToolTip2.Items.Add(ToolTipItem2);
            BarButtonItemReloadAppointments.SuperTip = SuperToolTip2;
            // 
            // BarButtonItemReloadAllAppointments
            // 
            BarButtonItemReloadAllAppointments.Caption = "Alle Termine neu einlesen";
            BarButtonItemReloadAllAppointments.Id = 62;
            BarButtonItemReloadAllAppointments.Name = "BarButtonItemReloadAllAppointments";
            ToolTipItem3.Text = "Alle Termine neu einlesen ohne Berücksichtigung des voreingestellten Zeitraumes" + Constants.vbCrLf + Constants.vbCrLf + "Dies keine eingie Zeit in Anspruch nehmen!";
            SuperToolTip3.Items.Add(ToolTipItem3);
            BarButtonItemReloadAllAppointments.SuperTip = SuperToolTip3;
            // 
            // BarEditItemMarquee
            // 
            BarEditItemMarquee.Caption = "Lese Outlook-Ordner:";
            BarEditItemMarquee.Edit = RepositoryItemMarqueeProgressBarWaitForAppointments;
            BarEditItemMarquee.EditWidth = 150;
            BarEditItemMarquee.Id = 50;
            BarEditItemMarquee.Name = "BarEditItemMarquee";
            BarEditItemMarquee.Visibility = DevExpress.XtraBars.BarItemVisibility.Never;
            // 
            // RepositoryItemMarqueeProgressBarWaitForAppointments
            // 
            RepositoryItemMarqueeProgressBarWaitForAppointments.Name = "RepositoryItemMarqueeProgressBarWaitForAppointments";
            // 
            // BarButtonItemOpenActivity
            // 
            BarButtonItemOpenActivity.Caption = "Vorgang öffnen";
            BarButtonItemOpenActivity.Id = 63;
            BarButtonItemOpenActivity.ImageOptions.SvgImage = (DevExpress.Utils.Svg.SvgImage)resources.GetObject("BarButtonItemOpenActivity.ImageOptions.SvgImage");
            BarButtonItemOpenActivity.Name = "BarButtonItemOpenActivity";
            // 
            // BarButtonItemOpenAppointment
            // 
            BarButtonItemOpenAppointment.Caption = "Termin öffnen";
            BarButtonItemOpenAppointment.Id = 64;
            BarButtonItemOpenAppointment.ImageOptions.SvgImage = (DevExpress.Utils.Svg.SvgImage)resources.GetObject("BarButtonItemOpenAppointment.ImageOptions.SvgImage");
            BarButtonItemOpenAppointment.Name = "BarButtonItemOpenAppointment";
            // 
            // BarButtonItemDeleteAppointment
            // 
            BarButtonItemDeleteAppointment.Caption = "Termin löschen";
            BarButtonItemDeleteAppointment.Id = 65;
            BarButtonItemDeleteAppointment.ImageOptions.SvgImage = (DevExpress.Utils.Svg.SvgImage)resources.GetObject("BarButtonItemDeleteAppointment.ImageOptions.SvgImage");
            BarButtonItemDeleteAppointment.Name = "BarButtonItemDeleteAppointment";
            // 
            // BarButtonItemHelp
            // 
            BarButtonItemHelp.Caption = "Hilfe";
            BarButtonItemHelp.Id = 69;
            BarButtonItemHelp.ImageOptions.SvgImage = (DevExpress.Utils.Svg.SvgImage)resources.GetObject("BarButtonItemHelp.ImageOptions.SvgImage");
            BarButtonItemHelp.Name = "BarButtonItemHelp";
            // 
            // BarEditItemProgressBar
            // 
            BarEditItemProgressBar.Caption = "Indizierung läuft:";
            BarEditItemProgressBar.Edit = RepositoryItemProgressBar1;
            BarEditItemProgressBar.EditWidth = 150;
            BarEditItemProgressBar.Id = 70;
            BarEditItemProgressBar.Name = "BarEditItemProgressBar";
            // 
            // RepositoryItemProgressBar1
            // 
            RepositoryItemProgressBar1.Name = "RepositoryItemProgressBar1";
            RepositoryItemProgressBar1.PercentView = false;
            RepositoryItemProgressBar1.ShowTitle = true;
            RepositoryItemProgressBar1.Step = 1;
            // 
            // CalendarToolsRibbonPageCategory1
            // 
            CalendarToolsRibbonPageCategory1.Control = SchedulerControl1;
            CalendarToolsRibbonPageCategory1.Name = "CalendarToolsRibbonPageCategory1";
            CalendarToolsRibbonPageCategory1.Visible = false;
            // 
            // HomeRibbonPage1
            // 
            HomeRibbonPage1.Groups.AddRange(new DevExpress.XtraBars.Ribbon.RibbonPageGroup[] { NavigatorRibbonPageGroup1, ArrangeRibbonPageGroup1, GroupByRibbonPageGroup1, TimeScaleRibbonPageGroup1, LayoutRibbonPageGroup1, RibbonPageGroupEdit, RibbonPageGroupAdditional, RibbonPageGroup2 });
            HomeRibbonPage1.Name = "HomeRibbonPage1";
            HomeRibbonPage1.Text = "Start";
            // 
            // NavigatorRibbonPageGroup1
            // 
            NavigatorRibbonPageGroup1.CaptionButtonVisible = DevExpress.Utils.DefaultBoolean.False;
            NavigatorRibbonPageGroup1.ItemLinks.Add(NavigateViewBackwardItem1);
            NavigatorRibbonPageGroup1.ItemLinks.Add(NavigateViewForwardItem1);
            NavigatorRibbonPageGroup1.ItemLinks.Add(GotoTodayItem1);
            NavigatorRibbonPageGroup1.ItemLinks.Add(ViewZoomInItem1);
            NavigatorRibbonPageGroup1.ItemLinks.Add(ViewZoomOutItem1);
            NavigatorRibbonPageGroup1.Name = "NavigatorRibbonPageGroup1";
            // 
            // ArrangeRibbonPageGroup1
            // 
            ArrangeRibbonPageGroup1.CaptionButtonVisible = DevExpress.Utils.DefaultBoolean.False;
            ArrangeRibbonPageGroup1.ItemLinks.Add(SwitchToDayViewItem1);
            ArrangeRibbonPageGroup1.ItemLinks.Add(SwitchToWorkWeekViewItem1);
            ArrangeRibbonPageGroup1.ItemLinks.Add(SwitchToWeekViewItem1);
            ArrangeRibbonPageGroup1.ItemLinks.Add(SwitchToFullWeekViewItem1);
            ArrangeRibbonPageGroup1.ItemLinks.Add(SwitchToMonthViewItem1);
            ArrangeRibbonPageGroup1.ItemLinks.Add(SwitchToTimelineViewItem1);
            ArrangeRibbonPageGroup1.ItemLinks.Add(SwitchToGanttViewItem1);
            ArrangeRibbonPageGroup1.ItemLinks.Add(SwitchToAgendaViewItem1);
            ArrangeRibbonPageGroup1.Name = "ArrangeRibbonPageGroup1";
            // 
            // GroupByRibbonPageGroup1
            // 
            GroupByRibbonPageGroup1.CaptionButtonVisible = DevExpress.Utils.DefaultBoolean.False;
            GroupByRibbonPageGroup1.ItemLinks.Add(GroupByNoneItem1);
            GroupByRibbonPageGroup1.ItemLinks.Add(GroupByResourceItem1);
            GroupByRibbonPageGroup1.Name = "GroupByRibbonPageGroup1";
            GroupByRibbonPageGroup1.Visible = false;
            // 
            // TimeScaleRibbonPageGroup1
            // 
            TimeScaleRibbonPageGroup1.CaptionButtonVisible = DevExpress.Utils.DefaultBoolean.False;
            TimeScaleRibbonPageGroup1.ItemLinks.Add(SwitchTimeScalesItem1);
            TimeScaleRibbonPageGroup1.ItemLinks.Add(ChangeScaleWidthItem1);
            TimeScaleRibbonPageGroup1.ItemLinks.Add(SwitchTimeScalesCaptionItem1);
            TimeScaleRibbonPageGroup1.Name = "TimeScaleRibbonPageGroup1";
            // 
            // LayoutRibbonPageGroup1
            // 
            LayoutRibbonPageGroup1.CaptionButtonVisible = DevExpress.Utils.DefaultBoolean.False;
            LayoutRibbonPageGroup1.ItemLinks.Add(SwitchShowWorkTimeOnlyItem1);
            LayoutRibbonPageGroup1.ItemLinks.Add(SwitchCellsAutoHeightItem1);
            LayoutRibbonPageGroup1.ItemLinks.Add(ChangeSnapToCellsUIItem1);
            LayoutRibbonPageGroup1.Name = "LayoutRibbonPageGroup1";
            // 
            // RibbonPageGroupEdit
            // 
            RibbonPageGroupEdit.ItemLinks.Add(BarEditItemSetDuration);
            RibbonPageGroupEdit.Name = "RibbonPageGroupEdit";
            RibbonPageGroupEdit.Text = "Bearbeiten";
            RibbonPageGroupEdit.Visible = false;
            // 
            // RibbonPageGroupAdditional
            // 
            RibbonPageGroupAdditional.ItemLinks.Add(BarButtonItemRefresh);
            RibbonPageGroupAdditional.Name = "RibbonPageGroupAdditional";
            RibbonPageGroupAdditional.Text = " ";
            // 
            // RibbonPageGroup2
            // 
            RibbonPageGroup2.ItemLinks.Add(BarButtonItemHelp);
            RibbonPageGroup2.Name = "RibbonPageGroup2";
            RibbonPageGroup2.Text = " ";
            // 
            // RepositoryItemDayOfWeek1
            // 
            RepositoryItemDayOfWeek1.AutoHeight = false;
            RepositoryItemDayOfWeek1.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] { new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo) });
            RepositoryItemDayOfWeek1.Name = "RepositoryItemDayOfWeek1";
            // 
            // RibbonStatusBar1
            // 
            RibbonStatusBar1.ItemLinks.Add(BarButtonItemResetWindowSettings);
            RibbonStatusBar1.ItemLinks.Add(BarEditItemMarquee);
            RibbonStatusBar1.ItemLinks.Add(BarEditItemProgressBar);
            RibbonStatusBar1.Location = new System.Drawing.Point(0, 575);
            RibbonStatusBar1.Name = "RibbonStatusBar1";
            RibbonStatusBar1.Ribbon = RibbonControl1;
            RibbonStatusBar1.Size = new System.Drawing.Size(923, 24);
            // 
            // ResourcesCheckedListBoxControl1
            // 
            ResourcesCheckedListBoxControl1.Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right;
            ResourcesCheckedListBoxControl1.CheckOnClick = true;
            ResourcesCheckedListBoxControl1.Location = new System.Drawing.Point(3, 29);
            ResourcesCheckedListBoxControl1.Name = "ResourcesCheckedListBoxControl1";
            ResourcesCheckedListBoxControl1.SchedulerControl = SchedulerControl1;
            ResourcesCheckedListBoxControl1.Size = new System.Drawing.Size(217, 194);
            ResourcesCheckedListBoxControl1.TabIndex = 1;
            // 
            // SchedulerBarController1
            // 
            SchedulerBarController1.BarItems.Add(OpenScheduleItem1);
            SchedulerBarController1.BarItems.Add(SaveScheduleItem1);
            SchedulerBarController1.BarItems.Add(PrintPreviewItem1);
            SchedulerBarController1.BarItems.Add(PrintItem1);
            SchedulerBarController1.BarItems.Add(PrintPageSetupItem1);
            SchedulerBarController1.BarItems.Add(NewAppointmentItem1);
            SchedulerBarController1.BarItems.Add(NewRecurringAppointmentItem1);
            SchedulerBarController1.BarItems.Add(NavigateViewBackwardItem1);
            SchedulerBarController1.BarItems.Add(NavigateViewForwardItem1);
            SchedulerBarController1.BarItems.Add(GotoTodayItem1);
            SchedulerBarController1.BarItems.Add(ViewZoomInItem1);
            SchedulerBarController1.BarItems.Add(ViewZoomOutItem1);
            SchedulerBarController1.BarItems.Add(SwitchToDayViewItem1);
            SchedulerBarController1.BarItems.Add(SwitchToWorkWeekViewItem1);
            SchedulerBarController1.BarItems.Add(SwitchToWeekViewItem1);
            SchedulerBarController1.BarItems.Add(SwitchToFullWeekViewItem1);
            SchedulerBarController1.BarItems.Add(SwitchToMonthViewItem1);
            SchedulerBarController1.BarItems.Add(SwitchToTimelineViewItem1);
            SchedulerBarController1.BarItems.Add(GroupByNoneItem1);
            SchedulerBarController1.BarItems.Add(GroupByResourceItem1);
            SchedulerBarController1.BarItems.Add(SwitchTimeScalesItem1);
            SchedulerBarController1.BarItems.Add(ChangeScaleWidthItem1);
            SchedulerBarController1.BarItems.Add(SwitchTimeScalesCaptionItem1);
            SchedulerBarController1.BarItems.Add(SwitchCompressWeekendItem1);
            SchedulerBarController1.BarItems.Add(SwitchShowWorkTimeOnlyItem1);
            SchedulerBarController1.BarItems.Add(SwitchCellsAutoHeightItem1);
            SchedulerBarController1.BarItems.Add(ChangeSnapToCellsUIItem1);
            SchedulerBarController1.BarItems.Add(EditOccurrenceUICommandItem1);
            SchedulerBarController1.BarItems.Add(EditSeriesUICommandItem1);
            SchedulerBarController1.BarItems.Add(EditAppointmentQueryItem1);
            SchedulerBarController1.BarItems.Add(DeleteOccurrenceItem1);
            SchedulerBarController1.BarItems.Add(DeleteSeriesItem1);
            SchedulerBarController1.BarItems.Add(DeleteAppointmentsItem1);
            SchedulerBarController1.BarItems.Add(SplitAppointmentItem1);
            SchedulerBarController1.BarItems.Add(ChangeAppointmentStatusItem1);
            SchedulerBarController1.BarItems.Add(ChangeAppointmentLabelItem1);
            SchedulerBarController1.BarItems.Add(ToggleRecurrenceItem1);
            SchedulerBarController1.BarItems.Add(ChangeAppointmentReminderItem1);
            SchedulerBarController1.BarItems.Add(SwitchToGanttViewItem1);
            SchedulerBarController1.BarItems.Add(SwitchToAgendaViewItem1);
            SchedulerBarController1.Control = SchedulerControl1;
            // 
            // ResourcesComboBoxControl1
            // 
            ResourcesComboBoxControl1.Anchor = AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right;
            ResourcesComboBoxControl1.Location = new System.Drawing.Point(3, 3);
            ResourcesComboBoxControl1.MenuManager = RibbonControl1;
            ResourcesComboBoxControl1.Name = "ResourcesComboBoxControl1";
            ResourcesComboBoxControl1.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] { new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo) });
            ResourcesComboBoxControl1.Properties.SchedulerControl = SchedulerControl1;
            ResourcesComboBoxControl1.SchedulerControl = SchedulerControl1;
            ResourcesComboBoxControl1.Size = new System.Drawing.Size(217, 20);
            ResourcesComboBoxControl1.TabIndex = 3;
            // 
            // DockManager1
            // 
            DockManager1.Form = this;
            DockManager1.RootPanels.AddRange(new DevExpress.XtraBars.Docking.DockPanel[] { DockPanelResources, DockPanelPreview });
            DockManager1.TopZIndexControls.AddRange(new string[] { "DevExpress.XtraBars.BarDockControl", "DevExpress.XtraBars.StandaloneBarDockControl", "System.Windows.Forms.StatusBar", "System.Windows.Forms.MenuStrip", "System.Windows.Forms.StatusStrip", "DevExpress.XtraBars.Ribbon.RibbonStatusBar", "DevExpress.XtraBars.Ribbon.RibbonControl", "DevExpress.XtraBars.Navigation.OfficeNavigationBar", "DevExpress.XtraBars.Navigation.TileNavPane", "DevExpress.XtraBars.TabFormControl", "DevExpress.XtraBars.FluentDesignSystem.FluentDesignFormControl", "DevExpress.XtraBars.ToolbarForm.ToolbarFormControl" });
            // 
            // DockPanelResources
            // 
            DockPanelResources.Controls.Add(DockPanel1_Container);
            DockPanelResources.Dock = DevExpress.XtraBars.Docking.DockingStyle.Left;
            DockPanelResources.ID = new Guid("89e38c9a-d970-4478-90fb-cf9ed9db115c");
            DockPanelResources.Location = new System.Drawing.Point(0, 158);
            DockPanelResources.Name = "DockPanelResources";
            DockPanelResources.OriginalSize = new System.Drawing.Size(229, 200);
            DockPanelResources.Size = new System.Drawing.Size(229, 417);
            DockPanelResources.Text = "Ressourcen";
            // 
            // DockPanel1_Container
            // 
            DockPanel1_Container.Controls.Add(ImageListBoxControlLegend);
            DockPanel1_Container.Controls.Add(ResourcesComboBoxControl1);
            DockPanel1_Container.Controls.Add(ResourcesCheckedListBoxControl1);
            DockPanel1_Container.Location = new System.Drawing.Point(3, 26);
            DockPanel1_Container.Name = "DockPanel1_Container";
            DockPanel1_Container.Size = new System.Drawing.Size(222, 388);
            DockPanel1_Container.TabIndex = 0;
            // 
            // ImageListBoxControlLegend
            // 
            ImageListBoxControlLegend.Anchor = AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right;
            ImageListBoxControlLegend.HorizontalScrollbar = true;
            ImageListBoxControlLegend.Items.AddRange(new DevExpress.XtraEditors.Controls.ImageListBoxItem[] { new DevExpress.XtraEditors.Controls.ImageListBoxItem(null, "Heute", ImageListBoxItemImageOptions1, null), new DevExpress.XtraEditors.Controls.ImageListBoxItem(null, "Zukunft", ImageListBoxItemImageOptions2, null), new DevExpress.XtraEditors.Controls.ImageListBoxItem(null, "Vergangenheit", ImageListBoxItemImageOptions3, null), new DevExpress.XtraEditors.Controls.ImageListBoxItem(null, "Außerhalb der Arbeitszeit", ImageListBoxItemImageOptions4, null), new DevExpress.XtraEditors.Controls.ImageListBoxItem(null, "Außerhalb der Arbeitszeit (Vergangenheit)", ImageListBoxItemImageOptions5, null), new DevExpress.XtraEditors.Controls.ImageListBoxItem(null, "Vorgang (Ausgewählt)", ImageListBoxItemImageOptions6, null), new DevExpress.XtraEditors.Controls.ImageListBoxItem(null, "Vorgang (Aktiv)", ImageListBoxItemImageOptions7, null), new DevExpress.XtraEditors.Controls.ImageListBoxItem(null, "Vorgang (Erledigt)", ImageListBoxItemImageOptions8, null) });
            ImageListBoxControlLegend.Location = new System.Drawing.Point(3, 227);
            ImageListBoxControlLegend.MinimumSize = new System.Drawing.Size(216, 0);
            ImageListBoxControlLegend.Name = "ImageListBoxControlLegend";
            ImageListBoxControlLegend.SelectionMode = System.Windows.Forms.SelectionMode.None;
            ImageListBoxControlLegend.Size = new System.Drawing.Size(216, 156);
            ImageListBoxControlLegend.TabIndex = 4;
            // 
            // DockPanelPreview
            // 
            DockPanelPreview.Controls.Add(DockPanel2_Container);
            DockPanelPreview.Dock = DevExpress.XtraBars.Docking.DockingStyle.Right;
            DockPanelPreview.ID = new Guid("8a3215dc-4221-4e0b-86de-45b9653e38b0");
            DockPanelPreview.Location = new System.Drawing.Point(660, 158);
            DockPanelPreview.Name = "DockPanelPreview";
            DockPanelPreview.OriginalSize = new System.Drawing.Size(263, 200);
            DockPanelPreview.Size = new System.Drawing.Size(263, 417);
            DockPanelPreview.Text = "Vorschau";
            // 
            // DockPanel2_Container
            // 
            DockPanel2_Container.Controls.Add(PreviewControl1);
            DockPanel2_Container.Location = new System.Drawing.Point(4, 26);
            DockPanel2_Container.Name = "DockPanel2_Container";
            DockPanel2_Container.Size = new System.Drawing.Size(256, 388);
            DockPanel2_Container.TabIndex = 0;
            // 
            // PreviewControl1
            // 
            PreviewControl1.Dock = DockStyle.Fill;
            PreviewControl1.FilePath = null;
            PreviewControl1.Location = new System.Drawing.Point(0, 0);
            PreviewControl1.Margin = new Padding(4);
            PreviewControl1.Name = "PreviewControl1";
            PreviewControl1.Size = new System.Drawing.Size(256, 388);
            PreviewControl1.TabIndex = 0;
            // 
            // PopupMenuAppointments
            // 
            PopupMenuAppointments.ItemLinks.Add(BarButtonItemOpenActivity);
            PopupMenuAppointments.ItemLinks.Add(BarButtonItemOpenAppointment);
            PopupMenuAppointments.ItemLinks.Add(BarButtonItemDeleteAppointment);
            PopupMenuAppointments.Name = "PopupMenuAppointments";
            PopupMenuAppointments.Ribbon = RibbonControl1;
            // 
            // RessourcenPlanungForm
            // 
            AutoScaleDimensions = new System.Drawing.SizeF(6f, 13f);
            AutoScaleMode = AutoScaleMode.Font;
            ClientSize = new System.Drawing.Size(923, 599);
            Controls.Add(SchedulerControl1);
            Controls.Add(DockPanelPreview);
            Controls.Add(DockPanelResources);
            Controls.Add(RibbonStatusBar1);
            Controls.Add(RibbonControl1);
            HelpButton = true;
            IconOptions.ImageUri.Uri = "ganttview";
            Name = "RessourcenPlanungForm";
            Ribbon = RibbonControl1;
            StatusBar = RibbonStatusBar1;
            Text = "Ressourcenplanung";
            ((System.ComponentModel.ISupportInitialize)XPView1).EndInit();
            ((System.ComponentModel.ISupportInitialize)UnitOfWork1).EndInit();
            ((System.ComponentModel.ISupportInitialize)SchedulerControl1).EndInit();
            ((System.ComponentModel.ISupportInitialize)SchedulerDataStorage1).EndInit();
            ((System.ComponentModel.ISupportInitialize)RibbonControl1).EndInit();
            ((System.ComponentModel.ISupportInitialize)ApplicationMenu1).EndInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemSpinEdit1).EndInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemDuration1).EndInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemTimeSpanEdit1).EndInit();
            ((System.ComponentModel.ISupportInitialize)PopupMenuRefresh).EndInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemMarqueeProgressBarWaitForAppointments).EndInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemProgressBar1).EndInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemDayOfWeek1).EndInit();
            ((System.ComponentModel.ISupportInitialize)ResourcesCheckedListBoxControl1).EndInit();
            ((System.ComponentModel.ISupportInitialize)SchedulerBarController1).EndInit();
            ((System.ComponentModel.ISupportInitialize)ResourcesComboBoxControl1.Properties).EndInit();
            ((System.ComponentModel.ISupportInitialize)DockManager1).EndInit();
            DockPanelResources.ResumeLayout(false);
            DockPanel1_Container.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)ImageListBoxControlLegend).EndInit();
            DockPanelPreview.ResumeLayout(false);
            DockPanel2_Container.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)PopupMenuAppointments).EndInit();
            ResumeLayout(false);
            PerformLayout();
        }
    }
}
