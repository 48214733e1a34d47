using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reactive.Disposables;
using System.Windows.Forms;
using System.Xml.Serialization;
using DevExpress.XtraScheduler;
using Elledex.Core;

namespace Elledex.Forms;

/// <summary>
/// The resource planning's state and the steps its pieces call: one window at a time (008's ribbon opens it),
/// appointments loaded from the appointment table, a label by time and activity, the users whose calendars show.
/// </summary>
public partial class RessourcenPlanungForm
{
    private static readonly string indexingItemErrorTXT;
    private static RessourcenPlanungForm instance;

    private readonly CompositeDisposable dispColl = new CompositeDisposable();
    private readonly Throttle<Action> throttlePreview = new Throttle<Action>(600);

    private AppointmentLabel labelNow, labelActivityCurrent, labelFuture, labelActivityActive, labelNotInWorkTime, labelPast, labelNotInWorkTimePast, labelActivityInActive;
    private bool labelsCleared, isClosing, loadingAppointments, refreshingAppointment, openingActivity;

    /// <summary>The users whose resources show; none shows the current user's.</summary>
    public string[] Usernames { get; set; }

    /// <summary>The task id of the activity the planning was opened for.</summary>
    public string OITaskID { get; set; }

    /// <summary>Opens the resource planning, or brings the open one to the front.</summary>
    public static void GetRessourcenPlanungFormInstanceAndShow()
    {
        if (instance is null || instance.IsDisposed)
            instance = new RessourcenPlanungForm();
        instance.Show();
        instance.Activate();
    }

    private void RessourcenPlanungForm_Load(object sender, EventArgs e)
    {
        throttlePreview.Result += throttlePreview_Result;
        LoadPreSettings();
        LoadEvents();
        // The calendars' appointments: the table is filled now unless the start (time module) or the
        // appointments view did so; each fill that ends is shown.
        if (Common.TblAppointments.Rows.Count == 0)
            Common.LoadTblAppointments();
        Common.AppointmentsTableComplete += TblChanged;
        LoadAppointments();
    }

    private void TblChanged(object sender, EventArgs e) => this.RunInUIThread(() => LoadAppointments());

    private void RessourcenPlanungForm_FormClosing(object sender, FormClosingEventArgs e)
    {
        isClosing = true;
        SaveSettings();
    }

    private void RessourcenPlanungForm_FormClosed(object sender, FormClosedEventArgs e)
    {
        Common.AppointmentsTableComplete -= TblChanged;
        throttlePreview.Dispose();
        dispColl.Dispose();
        if (ReferenceEquals(instance, this))
            instance = null;
    }

    /// <summary>Shows the appointment table's rows; reload drops the shown appointments first.</summary>
    private void LoadAppointments(bool reload)
    {
        SetLoading(true);
        try
        {
            if (reload)
                SchedulerDataStorage1.Appointments.Clear();
            foreach (var row in Common.TblAppointments.ToList())
                RefreshAppointmentsFromTerminrow(row);
            SetActiveUsers(Usernames.IsNotEmpty() ? Usernames : new[] { Common.Benutzer });
        }
        finally
        {
            SetLoading(false);
        }
    }

    private void SetAppointmentFromRow(dsTermin.TerminRow row)
    {
        if (row != null)
            RefreshAppointmentsFromTerminrow(row);
    }

    /// <summary>Shows the table row of the Outlook appointment; on first start the scheduler moves to it.</summary>
    private void SetAppointment(string entryID, bool FirstStartup)
    {
        var row = Common.TblAppointments.FirstOrDefault(x => x.EntryID == entryID);
        SetAppointmentFromRow(row);
        if (FirstStartup && row != null && !row.IsStartNull())
            SchedulerControl1.Start = row.Start;
    }

    /// <summary>The fields every shown appointment carries, empty until its row fills them.</summary>
    private static void AddCustomFields(Appointment appointment)
    {
        appointment.CustomFields[STR_OITaskID] = "";
        appointment.CustomFields[STR_EntryID] = "";
    }

    /// <summary>
    /// The activity's own appointment is "current", one of another activity "active"; others by time: now, future or
    /// past, told apart outside the working time that LoadPreSettings sets.
    /// </summary>
    private void SetLabel(Appointment appointment)
    {
        var now = DateTime.Now;
        var workTime = SchedulerControl1.DayView.WorkTime;
        bool inWorkTime = appointment.Start.TimeOfDay >= workTime.Start && appointment.End.TimeOfDay <= workTime.End;
        AppointmentLabel label;
        if (appointment == activityAppointment)
            label = labelActivityCurrent;
        else if (Convert.ToString(appointment.CustomFields[STR_OITaskID]).IsNotEmpty())
            label = labelActivityActive;
        else if (appointment.End < now)
            label = inWorkTime ? labelPast : labelNotInWorkTimePast;
        else if (appointment.Start <= now)
            label = labelNow;
        else
            label = inWorkTime ? labelFuture : labelNotInWorkTime;
        if (label != null)
            appointment.LabelKey = label.Id;
    }

    /// <summary>Shows only the given users' resources.</summary>
    private void SetActiveUsers(IEnumerable<string> users)
    {
        var names = new HashSet<string>(users ?? Enumerable.Empty<string>(), StringComparer.OrdinalIgnoreCase);
        foreach (var resource in SchedulerDataStorage1.Resources.Items)
            resource.Visible = names.Contains(Convert.ToString(resource.Id));
        SchedulerControl1.Refresh();
    }

    /// <summary>While appointments load, the marquee runs and the appointments can't be moved (see AllowAppointmentDrag).</summary>
    private void SetLoading(bool loading)
    {
        if (InvokeRequired)
        {
            BeginInvoke(new Action(() => SetLoading(loading)));
            return;
        }
        loadingAppointments = loading;
        BarEditItemMarquee.Visibility = loading ? DevExpress.XtraBars.BarItemVisibility.Always : DevExpress.XtraBars.BarItemVisibility.Never;
    }

    private void SchedulerControl1_AllowAppointmentResize(object sender, AppointmentOperationEventArgs e)
    {
        e.Allow = (BarButtonItemRefresh.Enabled & !isClosing & BarEditItemMarquee.Visibility != DevExpress.XtraBars.BarItemVisibility.Always) || e.Appointment == activityAppointment;
    }

    private void SchedulerControl1_SelectionChanged(object sender, EventArgs e) => throttlePreview.Process(() => LoadPreviewFromActivityEntries());

    private void SchedulerControl1_ActiveViewChanged(object sender, EventArgs e) => SaveSettings();

    /// <summary>An appointment deleted in the planning leaves the appointment table too.</summary>
    private void SchedulerDataStorage1_AppointmentsDeleted(object sender, PersistentObjectsEventArgs e)
    {
        foreach (var apt in e.Objects.OfType<Appointment>())
        {
            var entryID = Convert.ToString(apt.CustomFields[STR_EntryID]);
            var row = Common.TblAppointments.FirstOrDefault(x => x.EntryID == entryID);
            if (row != null)
                Common.TblAppointments.RemoveTerminRow(row);
        }
    }

    /// <summary>The scheduler's active view as SaveSettings writes it and LoadSettings reads it back.</summary>
    public struct CurrentView
    {
        public int ActiveViewType { get; set; }
        public int SnapToCellsMode { get; set; }
        public int ActiveViewSelectedIntervalInMin { get; set; }
        public bool ShowWorkTimeOnly { get; set; }
        public string ActiveViewSelectedIntervalsTimeLine { get; set; }

        public void SaveToFile(string path)
        {
            Directory.CreateDirectory(Path.GetDirectoryName(path));
            using var stream = File.Create(path);
            new XmlSerializer(typeof(CurrentView)).Serialize(stream, this);
        }

        public void LoadFromFile(string path)
        {
            using var stream = File.OpenRead(path);
            this = (CurrentView)new XmlSerializer(typeof(CurrentView)).Deserialize(stream);
        }
    }
}
