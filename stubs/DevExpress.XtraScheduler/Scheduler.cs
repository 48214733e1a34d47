// Stand-in for DevExpress.XtraScheduler (DevExpress's scheduler): the data storage keeps appointments,
// resources and labels; the scheduler control lists the storage's appointments from its Start date on
// (start, end, subject, resource) in a Windows Forms list view, and raises its events for the selection.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace DevExpress.XtraScheduler
{
    public enum AppointmentType { Normal, Pattern, Occurrence, ChangedOccurrence, DeletedOccurrence }
    public enum SchedulerViewType { Day, Week, Month, Timeline, WorkWeek, FullWeek, Gantt, Agenda, Year }
    public enum SchedulerGroupType { None, Date, Resource }
    public enum UsedAppointmentType { None, Recurring, NonRecurring, All, Outlook, Custom }
    public enum AppointmentSnapToCellsMode { Auto, Always, Never, Disabled }

    /// <summary>An appointment: start, end, subject and the rest, and its custom fields by name.</summary>
    public partial class Appointment
    {
        public Appointment() { }
        public Appointment(AppointmentType type, DateTime start, DateTime end, string subject) { Type = type; Start = start; End = end; Subject = subject; }
        public AppointmentType Type { get; set; }
        public DateTime Start { get; set; }
        public DateTime End { get; set; }
        public TimeSpan Duration { get => End - Start; set => End = Start + value; }
        public string Subject { get; set; } = "";
        public string Description { get; set; } = "";
        public string Location { get; set; } = "";
        public object ResourceId { get; set; }
        public object LabelKey { get; set; }
        public object StatusKey { get; set; }
        public bool AllDay { get; set; }
        public object Id { get; set; }
        public CustomFieldCollection CustomFields { get; } = new CustomFieldCollection();
        /// <summary>
        /// Delete takes the appointment straight out of the list, so unlike Remove it raises no
        /// AppointmentsDeleted and the control does not refill. It does nothing for an appointment
        /// that was never added through Add. DevExpress raises its deletion events for Delete.
        /// </summary>
        public void Delete() => Storage?.Items.Remove(this);
        internal AppointmentStorage Storage { get; set; }
    }

    public class CustomFieldCollection
    {
        readonly Dictionary<string, object> values = new Dictionary<string, object>();
        public object this[string name] { get => values.TryGetValue(name, out var v) ? v : null; set => values[name] = value; }
    }

    public class AppointmentMappingInfo
    {
        public string Start { get; set; } = "";
        public string End { get; set; } = "";
        public string Subject { get; set; } = "";
        public string Description { get; set; } = "";
        public string Location { get; set; } = "";
        public string Label { get; set; } = "";
        public string Status { get; set; } = "";
        public string ResourceId { get; set; } = "";
        public string Type { get; set; } = "";
        public string AllDay { get; set; } = "";
        public string AppointmentId { get; set; } = "";
    }

    public class AppointmentStorage
    {
        internal SchedulerDataStorage Owner;
        public AppointmentMappingInfo Mappings { get; } = new AppointmentMappingInfo();
        public List<Appointment> Items { get; } = new List<Appointment>();
        public object DataSource { get; set; }
        public bool AutoReload { get; set; } = true;
        public int Count => Items.Count;
        public Appointment this[int index] => Items[index];
        public Appointment Add(Appointment a) { a.Storage = this; Items.Add(a); Owner?.Changed(new[] { a }, false, true); return a; }
        public Appointment Add(AppointmentType type, DateTime start, DateTime end, string subject) => Add(new Appointment(type, start, end, subject));
        public void AddRange(Appointment[] list) { foreach (var a in list) Add(a); }
        public void Remove(Appointment a) { Items.Remove(a); Owner?.Changed(new[] { a }, true); }
        public void Clear() { Items.Clear(); Owner?.Changed(new Appointment[0], false); }
        public Appointment CreateAppointment(AppointmentType type) => new Appointment { Type = type };
        public Appointment CreateAppointment(AppointmentType type, DateTime start, DateTime end, string subject) => new Appointment(type, start, end, subject);
        /// <summary>
        /// BeginUpdate does nothing, so each Add between BeginUpdate and EndUpdate still raises its
        /// own event and refills the control. DevExpress holds the notifications back until
        /// EndUpdate.
        /// </summary>
        public void BeginUpdate() { }
        public void EndUpdate() => Owner?.Changed(new Appointment[0], false);
    }

    public partial class Resource
    {
        public Resource(object id, string caption) { Id = id; Caption = caption; }
        public object Id { get; }
        public string Caption { get; set; }
        public object ParentId { get; set; }
        public Color Color { get; set; }
    }

    public class ResourceMappingInfo { public string Id { get; set; } = ""; public string Caption { get; set; } = ""; public string ParentId { get; set; } = ""; }

    public class ResourceStorage
    {
        public ResourceMappingInfo Mappings { get; } = new ResourceMappingInfo();
        public List<Resource> Items { get; } = new List<Resource>();
        public object DataSource { get; set; }
        public Resource Add(object id, string caption) { var r = new Resource(id, caption) { Owner = this }; Items.Add(r); Changed?.Invoke(this, EventArgs.Empty); return r; }
        public void Clear() { Items.Clear(); Changed?.Invoke(this, EventArgs.Empty); }
        /// <summary>A resource was added or removed or shown or hidden (the resource lists follow).</summary>
        internal event EventHandler Changed;
        internal void OnChanged() => Changed?.Invoke(this, EventArgs.Empty);
    }

    /// <summary>A label: colour and caption of appointments that carry its id.</summary>
    public partial class AppointmentLabel
    {
        public AppointmentLabel(object id, Color color, string displayName, string menuCaption) { Id = id; Color = color; DisplayName = displayName; MenuCaption = menuCaption; }
        public object Id { get; }
        public Color Color { get; set; }
        public string DisplayName { get; set; }
        public string MenuCaption { get; set; }
    }

    public class AppointmentLabelCollection
    {
        public List<AppointmentLabel> Items { get; } = new List<AppointmentLabel>();
        public AppointmentLabel Add(Color color, string displayName, string menuCaption) { var l = new AppointmentLabel(Items.Count, color, displayName, menuCaption); Items.Add(l); return l; }
        public AppointmentLabel Add(object id, Color color, string displayName, string menuCaption) { var l = new AppointmentLabel(id, color, displayName, menuCaption); Items.Add(l); return l; }
        public void Clear() => Items.Clear();
        public int Count => Items.Count;
        public AppointmentLabel GetById(object id) => Items.FirstOrDefault(l => Equals(l.Id, id));
    }

    public class AppointmentDependencyStorage { public bool AutoReload { get; set; } = true; public object DataSource { get; set; } }

    /// <summary>Keeps the appointments, resources and labels a scheduler shows.</summary>
    public class SchedulerDataStorage : Component, ISupportInitialize
    {
        public SchedulerDataStorage() { Appointments.Owner = this; }
        public SchedulerDataStorage(IContainer container) : this() { container?.Add(this); }
        public AppointmentStorage Appointments { get; } = new AppointmentStorage();
        public ResourceStorage Resources { get; } = new ResourceStorage();
        public AppointmentLabelCollection Labels { get; } = new AppointmentLabelCollection();
        public AppointmentDependencyStorage AppointmentDependencies { get; } = new AppointmentDependencyStorage();
        internal event EventHandler ContentChanged;
        internal void Changed(Appointment[] items, bool deleted, bool inserted = false)
        {
            var e = new PersistentObjectsEventArgs(items);
            if (deleted) AppointmentsDeleted?.Invoke(this, e); else if (inserted) AppointmentsInserted?.Invoke(this, e); else AppointmentsChanged?.Invoke(this, e);
            ContentChanged?.Invoke(this, EventArgs.Empty);
        }
        public void BeginInit() { }
        public void EndInit() { }
        public void BeginUpdate() { }
        public void EndUpdate() => ContentChanged?.Invoke(this, EventArgs.Empty);
        public event PersistentObjectsEventHandler AppointmentsChanged;
        public event PersistentObjectsEventHandler AppointmentsDeleted;
        public event PersistentObjectsEventHandler AppointmentsInserted;
    }

    /// <summary>A view of the scheduler: its time scale and options.</summary>
    public class SchedulerViewBase
    {
        public bool Enabled { get; set; } = true;
        public bool ShowWorkTimeOnly { get; set; }
        public TimeSpan TimeScale { get; set; } = TimeSpan.FromMinutes(30);
        public List<TimeRuler> TimeRulers { get; } = new List<TimeRuler>();
        public AppointmentDisplayOptions AppointmentDisplayOptions { get; } = new AppointmentDisplayOptions();
        public string DisplayName { get; set; } = "";
        public TimeOfDayInterval WorkTime { get; set; } = new TimeOfDayInterval(TimeSpan.FromHours(8), TimeSpan.FromHours(17));
    }

    public class TimeOfDayInterval
    {
        public TimeOfDayInterval(TimeSpan start, TimeSpan end) { Start = start; End = end; }
        public TimeSpan Start { get; set; }
        public TimeSpan End { get; set; }
    }

    public class AppointmentDisplayOptions { public AppointmentSnapToCellsMode SnapToCellsMode { get; set; } }
    public class TimeRuler { public string Caption { get; set; } = ""; public bool Visible { get; set; } = true; public bool ShowMinutes { get; set; } public bool AlwaysShowTimeDesignator { get; set; } }
    public class DayView : SchedulerViewBase { }
    public class WorkWeekView : DayView { }
    public class FullWeekView : DayView { }
    public class WeekView : SchedulerViewBase { }
    public class MonthView : SchedulerViewBase { }
    public class TimelineView : SchedulerViewBase { public List<TimeScale> Scales { get; } = new List<TimeScale> { new TimeScale(TimeSpan.FromDays(1)), new TimeScale(TimeSpan.FromHours(1)) }; }
    public class TimeScale { public TimeScale(TimeSpan span) { TimeSpan = span; } public TimeSpan TimeSpan { get; } public bool Enabled { get; set; } = true; public bool Visible { get; set; } = true; }
    public class GanttView : TimelineView { }
    public class AgendaView : SchedulerViewBase { }
    public class YearView : SchedulerViewBase { }

    public class SchedulerViewRepository
    {
        public DayView DayView { get; } = new DayView();
        public WorkWeekView WorkWeekView { get; } = new WorkWeekView();
        public FullWeekView FullWeekView { get; } = new FullWeekView();
        public WeekView WeekView { get; } = new WeekView();
        public MonthView MonthView { get; } = new MonthView();
        public TimelineView TimelineView { get; } = new TimelineView();
        public GanttView GanttView { get; } = new GanttView();
        public AgendaView AgendaView { get; } = new AgendaView();
        public YearView YearView { get; } = new YearView();
        internal SchedulerViewBase Of(SchedulerViewType t) =>
            t == SchedulerViewType.WorkWeek ? WorkWeekView : t == SchedulerViewType.FullWeek ? FullWeekView : t == SchedulerViewType.Week ? WeekView
            : t == SchedulerViewType.Month ? MonthView : t == SchedulerViewType.Timeline ? TimelineView : t == SchedulerViewType.Gantt ? GanttView
            : t == SchedulerViewType.Agenda ? AgendaView : t == SchedulerViewType.Year ? (SchedulerViewBase)YearView : DayView;
    }

    public class SchedulerOptionsCustomization
    {
        public UsedAppointmentType AllowAppointmentCreate { get; set; } = UsedAppointmentType.All;
        public UsedAppointmentType AllowAppointmentEdit { get; set; } = UsedAppointmentType.All;
        public UsedAppointmentType AllowAppointmentDelete { get; set; } = UsedAppointmentType.All;
        public UsedAppointmentType AllowAppointmentDrag { get; set; } = UsedAppointmentType.All;
        public UsedAppointmentType AllowAppointmentDragBetweenResources { get; set; } = UsedAppointmentType.All;
        public UsedAppointmentType AllowAppointmentResize { get; set; } = UsedAppointmentType.All;
        public UsedAppointmentType AllowAppointmentCopy { get; set; } = UsedAppointmentType.All;
        public UsedAppointmentType AllowInplaceEditor { get; set; } = UsedAppointmentType.All;
        public bool AllowAppointmentMultiSelect { get; set; } = true;
    }

    /// <summary>The scheduler: the storage's appointments from Start on, as a list.</summary>
    public class SchedulerControl : Control, ISupportInitialize
    {
        /// <summary>
        /// The control draws no calendar: every view type shows this same list, and the settings
        /// kept in Views (time scale, work time, rulers, scales) change nothing on screen.
        /// </summary>
        readonly ListView list = new ListView { Dock = DockStyle.Fill, View = View.Details, FullRowSelect = true, HideSelection = false };
        SchedulerDataStorage storage;
        DateTime start = DateTime.Today;

        public SchedulerControl()
        {
            Size = new Size(400, 300);
            list.Columns.Add("Beginn", 120);
            list.Columns.Add("Ende", 120);
            list.Columns.Add("Betreff", 250);
            list.Columns.Add("Ressource", 120);
            Controls.Add(list);
            // A double click only raises EditAppointmentFormShowing for the first selected
            // appointment. No edit form follows here whether or not a handler sets Handled,
            // whereas DevExpress shows its appointment form when the event is not handled.
            list.DoubleClick += (s, e) => { OnDoubleClick(e); var a = SelectedAppointments.FirstOrDefault(); if (a != null) EditAppointmentFormShowing?.Invoke(this, new AppointmentFormEventArgs(a)); };
            list.SelectedIndexChanged += (s, e) => SelectionChanged?.Invoke(this, EventArgs.Empty);
            // Each right click passes a new, empty menu, and that menu is never shown afterwards;
            // DevExpress fills the menu with its commands and shows it.
            list.MouseUp += (s, e) => { if (e.Button == MouseButtons.Right) PopupMenuShowing?.Invoke(this, new PopupMenuShowingEventArgs(new DevExpress.Utils.Menu.DXPopupMenu(), e.Location)); };
        }

        public SchedulerDataStorage DataStorage
        {
            get => storage;
            set { if (storage != null) storage.ContentChanged -= Changed; storage = value; if (value != null) value.ContentChanged += Changed; Fill(); }
        }
        void Changed(object s, EventArgs e) => Fill();
        public DateTime Start { get => start; set { start = value; Fill(); } }
        SchedulerViewType viewType;
        public SchedulerViewType ActiveViewType { get => viewType; set { viewType = value; ActiveViewChanged?.Invoke(this, EventArgs.Empty); } }
        public DayView DayView => Views.DayView;
        public WorkWeekView WorkWeekView => Views.WorkWeekView;
        public FullWeekView FullWeekView => Views.FullWeekView;
        public TimelineView TimelineView => Views.TimelineView;
        public GanttView GanttView => Views.GanttView;
        public SchedulerViewBase ActiveView => Views.Of(ActiveViewType);
        public SchedulerViewRepository Views { get; } = new SchedulerViewRepository();
        public SchedulerGroupType GroupType { get; set; }
        public object MenuManager { get; set; }
        public SchedulerOptionsCustomization OptionsCustomization { get; } = new SchedulerOptionsCustomization();
        public IEnumerable<Appointment> SelectedAppointments => list.SelectedItems.Cast<ListViewItem>().Select(i => (Appointment)i.Tag).ToList();
        public void BeginInit() { }
        public void EndInit() => Fill();
        public void RefreshData() => Fill();
        public void BeginUpdate() { }
        public void EndUpdate() => Fill();

        void Fill()
        {
            list.BeginUpdate();
            list.Items.Clear();
            // The list has no end date, so it holds every appointment whose End is at or after
            // Start, ordered by Start. For example, with Start at today 00:00, an appointment from
            // yesterday 22:00 to today 01:00 stays and one from yesterday 08:00 to 09:00 is
            // dropped. Recurrence patterns are not expanded into occurrences here.
            foreach (var a in (storage?.Appointments.Items ?? new List<Appointment>()).Where(a => a.End >= start).OrderBy(a => a.Start))
            {
                // A resource id with no matching resource is shown as the id's own text, and a
                // null id is shown as an empty string.
                var resource = storage.Resources.Items.FirstOrDefault(r => Equals(r.Id, a.ResourceId))?.Caption ?? Convert.ToString(a.ResourceId);
                var item = new ListViewItem(new[] { a.Start.ToString("g"), a.End.ToString("g"), a.Subject, resource }) { Tag = a };
                var label = storage.Labels.GetById(a.LabelKey);
                if (label != null) item.BackColor = label.Color;
                list.Items.Add(item);
            }
            list.EndUpdate();
        }

        /// <summary>
        /// None of these five Allow events, nor InplaceEditorShowing, is ever raised, and
        /// OptionsCustomization is never read. DevExpress raises them and applies those options
        /// before the user edits, drags, resizes or deletes an appointment.
        /// </summary>
        public event AppointmentOperationEventHandler AllowAppointmentDelete;
        public event AppointmentOperationEventHandler AllowAppointmentDrag;
        public event AppointmentOperationEventHandler AllowAppointmentDragBetweenResources;
        public event AppointmentOperationEventHandler AllowAppointmentEdit;
        public event AppointmentOperationEventHandler AllowAppointmentResize;
        public event AppointmentFormEventHandler EditAppointmentFormShowing;
        public event InplaceEditorEventHandler InplaceEditorShowing;
        public event PopupMenuShowingEventHandler PopupMenuShowing;
        public event EventHandler SelectionChanged;
        public event EventHandler ActiveViewChanged;
    }

    public class AppointmentEventArgs : EventArgs { public AppointmentEventArgs(Appointment a) { Appointment = a; } public Appointment Appointment { get; } }
    public class AppointmentOperationEventArgs : AppointmentEventArgs { public AppointmentOperationEventArgs(Appointment a) : base(a) { } public bool Allow { get; set; } = true; }
    public delegate void AppointmentOperationEventHandler(object sender, AppointmentOperationEventArgs e);
    public class AppointmentFormEventArgs : AppointmentEventArgs { public AppointmentFormEventArgs(Appointment a) : base(a) { } public bool Handled { get; set; } public DialogResult DialogResult { get; set; } public DevExpress.Utils.Commands.CommandSourceType CommandSourceType { get; set; } }
    public delegate void AppointmentFormEventHandler(object sender, AppointmentFormEventArgs e);
    public class InplaceEditorEventArgs : AppointmentEventArgs { public InplaceEditorEventArgs(Appointment a) : base(a) { SchedulerInplaceEditorEventArgs = new SchedulerInplaceEditorEventArgs(); } public bool Handled { get; set; } public object InplaceEditor { get; set; } public SchedulerInplaceEditorEventArgs SchedulerInplaceEditorEventArgs { get; } }
    public class SchedulerInplaceEditorEventArgs : EventArgs { public bool Handled { get; set; } }
    public delegate void InplaceEditorEventHandler(object sender, InplaceEditorEventArgs e);
    public class PersistentObjectsEventArgs : EventArgs { public PersistentObjectsEventArgs(IList objects) { Objects = objects; } public IList Objects { get; } }
    public delegate void PersistentObjectsEventHandler(object sender, PersistentObjectsEventArgs e);
    public class PopupMenuShowingEventArgs : EventArgs
    {
        public PopupMenuShowingEventArgs(DevExpress.Utils.Menu.DXPopupMenu menu, Point point) { Menu = menu; Point = point; }
        public DevExpress.Utils.Menu.DXPopupMenu Menu { get; set; }
        public Point Point { get; }
    }
    public delegate void PopupMenuShowingEventHandler(object sender, PopupMenuShowingEventArgs e);
}

namespace DevExpress.XtraScheduler.Drawing { internal class NamespaceMarker { } }
namespace DevExpress.XtraScheduler.Localization { internal class NamespaceMarker { } }
