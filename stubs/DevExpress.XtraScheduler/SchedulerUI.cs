// Stand-in for DevExpress.XtraScheduler.UI (the scheduler's ribbon items, pages and editors): each command
// item is a bar button that, when clicked, does its command on the controller's scheduler (switch view,
// go to today, move back and forth, delete the selected appointments); pages and groups are ribbon ones.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraBars;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraScheduler.UI
{
    /// <summary>Links the scheduler's command items to the scheduler.</summary>
    public class SchedulerBarController : Component, ISupportInitialize
    {
        SchedulerControl control;
        public SchedulerBarController() { }
        public SchedulerBarController(IContainer container) { container?.Add(this); }
        public List<BarItem> BarItems { get; } = new List<BarItem>();
        public SchedulerControl Control { get => control; set { control = value; foreach (var i in BarItems.OfType<SchedulerCommandBarItem>()) i.Control = value; } }
        public void BeginInit() { }
        public void EndInit() { foreach (var i in BarItems.OfType<SchedulerCommandBarItem>()) i.Control = control; }
    }

    /// <summary>A command item: a click does Execute on the scheduler it is linked to.</summary>
    public class SchedulerCommandBarItem : BarButtonItem
    {
        public SchedulerControl Control { get; set; }
        public LinkPersistInfoCollection LinksPersistInfo { get; } = new LinkPersistInfoCollection();
        public SchedulerCommandBarItem() { ItemClick += (s, e) => { if (Control != null) Execute(Control); }; }
        protected virtual void Execute(SchedulerControl scheduler) { }
    }

    public class SchedulerViewSwitchItem : SchedulerCommandBarItem
    {
        readonly SchedulerViewType view;
        protected SchedulerViewSwitchItem(SchedulerViewType view) { this.view = view; ButtonStyle = BarButtonStyle.Check; }
        protected override void Execute(SchedulerControl s) => s.ActiveViewType = view;
    }

    public class SwitchToDayViewItem : SchedulerViewSwitchItem { public SwitchToDayViewItem() : base(SchedulerViewType.Day) { } }
    public class SwitchToWorkWeekViewItem : SchedulerViewSwitchItem { public SwitchToWorkWeekViewItem() : base(SchedulerViewType.WorkWeek) { } }
    public class SwitchToWeekViewItem : SchedulerViewSwitchItem { public SwitchToWeekViewItem() : base(SchedulerViewType.Week) { } }
    public class SwitchToFullWeekViewItem : SchedulerViewSwitchItem { public SwitchToFullWeekViewItem() : base(SchedulerViewType.FullWeek) { } }
    public class SwitchToMonthViewItem : SchedulerViewSwitchItem { public SwitchToMonthViewItem() : base(SchedulerViewType.Month) { } }
    public class SwitchToTimelineViewItem : SchedulerViewSwitchItem { public SwitchToTimelineViewItem() : base(SchedulerViewType.Timeline) { } }
    public class SwitchToGanttViewItem : SchedulerViewSwitchItem { public SwitchToGanttViewItem() : base(SchedulerViewType.Gantt) { } }
    public class SwitchToAgendaViewItem : SchedulerViewSwitchItem { public SwitchToAgendaViewItem() : base(SchedulerViewType.Agenda) { } }

    public class GotoTodayItem : SchedulerCommandBarItem { protected override void Execute(SchedulerControl s) => s.Start = DateTime.Today; }
    public class NavigateViewBackwardItem : SchedulerCommandBarItem { protected override void Execute(SchedulerControl s) => s.Start = s.Start.AddDays(-7); }
    public class NavigateViewForwardItem : SchedulerCommandBarItem { protected override void Execute(SchedulerControl s) => s.Start = s.Start.AddDays(7); }
    public class DeleteAppointmentsItem : SchedulerCommandBarItem { protected override void Execute(SchedulerControl s) { foreach (var a in s.SelectedAppointments.ToList()) a.Delete(); } }
    public class NewAppointmentItem : SchedulerCommandBarItem { }
    public class NewRecurringAppointmentItem : SchedulerCommandBarItem { }
    public class ViewZoomInItem : SchedulerCommandBarItem { }
    public class ViewZoomOutItem : SchedulerCommandBarItem { }
    public class GroupByNoneItem : SchedulerCommandBarItem { protected override void Execute(SchedulerControl s) => s.GroupType = SchedulerGroupType.None; }
    public class GroupByResourceItem : SchedulerCommandBarItem { protected override void Execute(SchedulerControl s) => s.GroupType = SchedulerGroupType.Resource; }
    public class SwitchTimeScalesItem : SchedulerCommandBarItem { }
    public class ChangeScaleWidthItem : BarEditItem { public bool UseCommandCaption { get; set; } }
    public class SwitchTimeScalesCaptionItem : SchedulerCommandBarItem { }
    public class SwitchCompressWeekendItem : SchedulerCommandBarItem { }
    public class SwitchShowWorkTimeOnlyItem : SchedulerCommandBarItem { protected override void Execute(SchedulerControl s) => s.ActiveView.ShowWorkTimeOnly = !s.ActiveView.ShowWorkTimeOnly; }
    public class SwitchCellsAutoHeightItem : SchedulerCommandBarItem { }
    public class ChangeSnapToCellsUIItem : SchedulerCommandBarItem { }
    public class EditAppointmentQueryItem : SchedulerCommandBarItem { }
    public class EditOccurrenceUICommandItem : SchedulerCommandBarItem { }
    public class EditSeriesUICommandItem : SchedulerCommandBarItem { }
    public class DeleteOccurrenceItem : SchedulerCommandBarItem { }
    public class DeleteSeriesItem : SchedulerCommandBarItem { }
    public class SplitAppointmentItem : SchedulerCommandBarItem { }
    public class ChangeAppointmentStatusItem : SchedulerCommandBarItem { }
    public class ChangeAppointmentLabelItem : SchedulerCommandBarItem { }
    public class ToggleRecurrenceItem : SchedulerCommandBarItem { }
    public class ChangeAppointmentReminderItem : BarEditItem { }
    public class OpenScheduleItem : SchedulerCommandBarItem { }
    public class SaveScheduleItem : SchedulerCommandBarItem { }
    public class PrintPreviewItem : SchedulerCommandBarItem { }
    public class PrintItem : SchedulerCommandBarItem { }
    public class PrintPageSetupItem : SchedulerCommandBarItem { }

    public class HomeRibbonPage : RibbonPage { }
    public class CalendarToolsRibbonPageCategory : RibbonPageCategory { public SchedulerControl Control { get; set; } }
    public class ArrangeRibbonPageGroup : RibbonPageGroup { }
    public class GroupByRibbonPageGroup : RibbonPageGroup { }
    public class LayoutRibbonPageGroup : RibbonPageGroup { }
    public class NavigatorRibbonPageGroup : RibbonPageGroup { }
    public class TimeScaleRibbonPageGroup : RibbonPageGroup { }

    /// <summary>A duration editor: a combo box of durations; EditValue is a TimeSpan.</summary>
    public partial class DurationEdit : ComboBoxEdit
    {
        protected override RepositoryItem CreateRepositoryItem() => new RepositoryItemDuration();
        public new RepositoryItemDuration Properties => (RepositoryItemDuration)base.Properties;
        public TimeSpan Duration { get => EditValue is TimeSpan t ? t : TimeSpan.Zero; set => EditValue = value; }
    }

    public class RepositoryItemDuration : RepositoryItemComboBox
    {
        public RepositoryItemDuration() { foreach (var m in new[] { 0, 5, 10, 15, 30, 60, 120, 240, 480, 1440 }) Items.Add(TimeSpan.FromMinutes(m)); }
        public bool ShowEmptyItem { get; set; }
        public string DisabledStateText { get; set; } = "";
        public override object ParseEditValue(string text) => TimeSpan.TryParse(text, out var t) ? (object)t : null;
    }

    public class RepositoryItemResourcesComboBox : RepositoryItemComboBox { public SchedulerControl SchedulerControl { get; set; } }

    public class RepositoryItemDayOfWeek : RepositoryItemImageComboBox
    {
        public RepositoryItemDayOfWeek() { Items.AddEnum(typeof(DayOfWeek)); }
    }

    /// <summary>A combo box of the scheduler's resources (as they are added): picking one shows only it, "(Alle)" all.</summary>
    public class ResourcesComboBoxControl : ComboBoxEdit
    {
        const string All = "(Alle)";
        ResourceStorage resources;
        protected override RepositoryItem CreateRepositoryItem() => new RepositoryItemResourcesComboBox();
        public new RepositoryItemResourcesComboBox Properties => (RepositoryItemResourcesComboBox)base.Properties;
        public SchedulerControl SchedulerControl { get => Properties.SchedulerControl; set => Properties.SchedulerControl = value; }

        public ResourcesComboBoxControl()
        {
            EditValueChanged += (s, e) =>
            {
                var picked = Convert.ToString(EditValue);
                if (resources != null && Properties.Items.Contains(picked))
                    foreach (var r in resources.Items) r.Visible = picked == All || r.Caption == picked;
            };
        }

        protected override void OnHandleCreated(EventArgs e)
        {
            base.OnHandleCreated(e);
            if (resources != null || (resources = SchedulerControl?.DataStorage?.Resources) == null) return;
            resources.Changed += Fill;
            Fill(this, e);
        }

        void Fill(object sender, EventArgs e)
        {
            var items = new[] { All }.Concat(resources.Items.Select(r => r.Caption)).ToList();
            if (!items.SequenceEqual(Properties.Items.Cast<object>().Select(Convert.ToString))) { Properties.Items.Clear(); Properties.Items.AddRange(items.ToArray()); }
        }
    }

    /// <summary>A checked list of the scheduler's resources, as they are added; a tick shows a resource, no tick hides it.</summary>
    public class ResourcesCheckedListBoxControl : CheckedListBox, ISupportInitialize
    {
        ResourceStorage resources;
        bool filling;
        public ResourcesCheckedListBoxControl()
        {
            ItemCheck += (s, e) =>
            {
                if (filling || resources == null) return;
                filling = true;
                try { resources.Items[e.Index].Visible = e.NewValue == CheckState.Checked; }
                finally { filling = false; }
            };
        }
        public SchedulerControl SchedulerControl { get; set; }
        public void BeginInit() { }
        public void EndInit()
        {
            if (resources != null) resources.Changed -= Fill;
            resources = SchedulerControl?.DataStorage?.Resources;
            if (resources != null) resources.Changed += Fill;
            Fill(this, EventArgs.Empty);
        }

        void Fill(object sender, EventArgs e)
        {
            if (filling) return;
            filling = true;
            try
            {
                Items.Clear();
                foreach (var r in resources?.Items ?? new List<Resource>()) Items.Add(r.Caption, r.Visible);
            }
            finally { filling = false; }
        }
    }
}
