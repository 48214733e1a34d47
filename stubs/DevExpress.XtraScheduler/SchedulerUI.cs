// Stand-in for DevExpress.XtraScheduler.UI (the scheduler's ribbon items, pages and editors): each command
// item is a bar button, captioned in German after its command, that, when clicked, does its command on the
// controller's scheduler (switch view, go to today, move back and forth, delete the selected appointments);
// pages and groups are ribbon ones.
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
        /// <summary>The command's own caption, which a designer's Caption replaces.</summary>
        protected SchedulerCommandBarItem(string caption) : this() { Caption = caption; }
        /// <summary>
        /// The body is empty in this stub, so clicking any item whose class does not override
        /// Execute does nothing, unlike DevExpress, where each command item does its command. That
        /// covers new appointment, zoom, print, open, save and most others below.
        /// </summary>
        protected virtual void Execute(SchedulerControl scheduler) { }
    }

    public class SchedulerViewSwitchItem : SchedulerCommandBarItem
    {
        readonly SchedulerViewType view;
        protected SchedulerViewSwitchItem(SchedulerViewType view, string caption) : base(caption) { this.view = view; ButtonStyle = BarButtonStyle.Check; }
        protected override void Execute(SchedulerControl s) => s.ActiveViewType = view;
    }

    public class SwitchToDayViewItem : SchedulerViewSwitchItem { public SwitchToDayViewItem() : base(SchedulerViewType.Day, "Tag") { } }
    public class SwitchToWorkWeekViewItem : SchedulerViewSwitchItem { public SwitchToWorkWeekViewItem() : base(SchedulerViewType.WorkWeek, "Arbeitswoche") { } }
    public class SwitchToWeekViewItem : SchedulerViewSwitchItem { public SwitchToWeekViewItem() : base(SchedulerViewType.Week, "Woche") { } }
    public class SwitchToFullWeekViewItem : SchedulerViewSwitchItem { public SwitchToFullWeekViewItem() : base(SchedulerViewType.FullWeek, "Ganze Woche") { } }
    public class SwitchToMonthViewItem : SchedulerViewSwitchItem { public SwitchToMonthViewItem() : base(SchedulerViewType.Month, "Monat") { } }
    public class SwitchToTimelineViewItem : SchedulerViewSwitchItem { public SwitchToTimelineViewItem() : base(SchedulerViewType.Timeline, "Zeitachse") { } }
    public class SwitchToGanttViewItem : SchedulerViewSwitchItem { public SwitchToGanttViewItem() : base(SchedulerViewType.Gantt, "Gantt") { } }
    public class SwitchToAgendaViewItem : SchedulerViewSwitchItem { public SwitchToAgendaViewItem() : base(SchedulerViewType.Agenda, "Agenda") { } }

    public class GotoTodayItem : SchedulerCommandBarItem { public GotoTodayItem() : base("Heute") { } protected override void Execute(SchedulerControl s) => s.Start = DateTime.Today; }
    /// <summary>
    /// This always moves back seven days, whatever the active view, unlike DevExpress, which moves
    /// back by the interval the view shows, such as one day in the Day view.
    /// </summary>
    public class NavigateViewBackwardItem : SchedulerCommandBarItem { public NavigateViewBackwardItem() : base("Zurück") { } protected override void Execute(SchedulerControl s) => s.Start = s.Start.AddDays(-7); }
    /// <summary>
    /// This always moves forward seven days, whatever the active view, unlike DevExpress, which
    /// moves forward by the view's own interval.
    /// </summary>
    public class NavigateViewForwardItem : SchedulerCommandBarItem { public NavigateViewForwardItem() : base("Vor") { } protected override void Execute(SchedulerControl s) => s.Start = s.Start.AddDays(7); }
    public class DeleteAppointmentsItem : SchedulerCommandBarItem { public DeleteAppointmentsItem() : base("Löschen") { } protected override void Execute(SchedulerControl s) { foreach (var a in s.SelectedAppointments.ToList()) a.Delete(); } }
    public class NewAppointmentItem : SchedulerCommandBarItem { public NewAppointmentItem() : base("Neuer Termin") { } }
    public class NewRecurringAppointmentItem : SchedulerCommandBarItem { public NewRecurringAppointmentItem() : base("Neue Terminserie") { } }
    public class ViewZoomInItem : SchedulerCommandBarItem { public ViewZoomInItem() : base("Vergrößern") { } }
    public class ViewZoomOutItem : SchedulerCommandBarItem { public ViewZoomOutItem() : base("Verkleinern") { } }
    public class GroupByNoneItem : SchedulerCommandBarItem { public GroupByNoneItem() : base("Keine Gruppierung") { } protected override void Execute(SchedulerControl s) => s.GroupType = SchedulerGroupType.None; }
    public class GroupByResourceItem : SchedulerCommandBarItem { public GroupByResourceItem() : base("Nach Ressource") { } protected override void Execute(SchedulerControl s) => s.GroupType = SchedulerGroupType.Resource; }
    public class SwitchTimeScalesItem : SchedulerCommandBarItem { public SwitchTimeScalesItem() : base("Zeitskalen") { } }
    public class ChangeScaleWidthItem : BarEditItem { bool useCommandCaption; public bool UseCommandCaption { get => useCommandCaption; set { useCommandCaption = value; if (value) Caption = "Skalenbreite"; } } }
    public class SwitchTimeScalesCaptionItem : SchedulerCommandBarItem { public SwitchTimeScalesCaptionItem() : base("Zeitskalen beschriften") { } }
    public class SwitchCompressWeekendItem : SchedulerCommandBarItem { public SwitchCompressWeekendItem() : base("Wochenende zusammenfassen") { } }
    public class SwitchShowWorkTimeOnlyItem : SchedulerCommandBarItem { public SwitchShowWorkTimeOnlyItem() : base("Nur Arbeitszeit") { } protected override void Execute(SchedulerControl s) => s.ActiveView.ShowWorkTimeOnly = !s.ActiveView.ShowWorkTimeOnly; }
    public class SwitchCellsAutoHeightItem : SchedulerCommandBarItem { public SwitchCellsAutoHeightItem() : base("Zellenhöhe anpassen") { } }
    public class ChangeSnapToCellsUIItem : SchedulerCommandBarItem { public ChangeSnapToCellsUIItem() : base("An Zellen ausrichten") { } }
    public class EditAppointmentQueryItem : SchedulerCommandBarItem { public EditAppointmentQueryItem() : base("Bearbeiten") { } }
    public class EditOccurrenceUICommandItem : SchedulerCommandBarItem { public EditOccurrenceUICommandItem() : base("Termin bearbeiten") { } }
    public class EditSeriesUICommandItem : SchedulerCommandBarItem { public EditSeriesUICommandItem() : base("Serie bearbeiten") { } }
    public class DeleteOccurrenceItem : SchedulerCommandBarItem { public DeleteOccurrenceItem() : base("Termin löschen") { } }
    public class DeleteSeriesItem : SchedulerCommandBarItem { public DeleteSeriesItem() : base("Serie löschen") { } }
    public class SplitAppointmentItem : SchedulerCommandBarItem { public SplitAppointmentItem() : base("Teilen") { } }
    public class ChangeAppointmentStatusItem : SchedulerCommandBarItem { public ChangeAppointmentStatusItem() : base("Anzeigen als") { } }
    public class ChangeAppointmentLabelItem : SchedulerCommandBarItem { public ChangeAppointmentLabelItem() : base("Kennzeichnung") { } }
    public class ToggleRecurrenceItem : SchedulerCommandBarItem { public ToggleRecurrenceItem() : base("Serie") { } }
    public class ChangeAppointmentReminderItem : BarEditItem { public ChangeAppointmentReminderItem() { Caption = "Erinnerung"; } }
    public class OpenScheduleItem : SchedulerCommandBarItem { public OpenScheduleItem() : base("Öffnen") { } }
    public class SaveScheduleItem : SchedulerCommandBarItem { public SaveScheduleItem() : base("Speichern") { } }
    public class PrintPreviewItem : SchedulerCommandBarItem { public PrintPreviewItem() : base("Seitenansicht") { } }
    public class PrintItem : SchedulerCommandBarItem { public PrintItem() : base("Drucken") { } }
    public class PrintPageSetupItem : SchedulerCommandBarItem { public PrintPageSetupItem() : base("Seite einrichten") { } }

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
