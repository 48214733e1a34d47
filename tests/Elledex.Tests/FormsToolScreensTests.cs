/*
 * Drives the program's tool screens end to end and checks what they leave behind: items in the
 * mail store, rows in the XPO index, files on disk and entries in the program's log. Each test
 * instance builds its own temporary folder, an in-memory XPO data layer, and fresh configuration,
 * master data and user configuration in the static Core.Common fields. The screens are opened
 * through FormConnector or their direct caller and driven with UserInput or control methods. Run
 * executes on the interface thread and returns its value, Post queues a call whose window is then
 * awaited with Open or answered with Answer, and Until polls until its function returns non-null.
 */
using System;
using System.IO;
using System.Linq;
using System.Threading;
using System.Windows.Forms;
using DevExpress.Xpo;
using Elledex.Core;
using Elledex.Core.Configuration;
using Elledex.Core.Items;
using Elledex.Helpers;
using Elledex.Forms;
using Redemption;
using NAudio.Wave;
using Xunit;
using static Elledex.Core.Configuration.Config.OutlookConfig;

namespace Elledex.Tests
{
    /// <summary>
    /// 011's tool screens, opened as the programs open them (FormConnector or the screen's caller), on a
    /// mail store (MAILSTORE_PATH), a configuration and an in-memory index made here. The screens live on
    /// one interface thread (UiThread), as in the program, where FormConnector's SynchronizationContext is.
    /// </summary>
    [Collection("XpoDefault")]
    public partial class FormsToolScreensTests : IDisposable
    {
        /// <summary>
        /// Each instance gets a new folder, named with a 32-digit hex Guid (format "N", no
        /// hyphens), so tests never share files; Dispose deletes it with everything in it.
        /// </summary>
        private readonly string _dir = Path.Combine(Path.GetTempPath(), "elledex-tools-" + Guid.NewGuid().ToString("N"));
        /// <summary>
        /// Used to find the default folders and to create items. Checks after a save read the item
        /// again through a newly created session, so the value comes from the store rather than
        /// from the object the test wrote.
        /// </summary>
        private readonly RDOSession _session;

        public FormsToolScreensTests()
        {
            // An empty action runs on the interface thread first, so that thread exists before
            // configuration and the store are set up.
            UiThread.Run(() => { });
            Directory.CreateDirectory(_dir);
            // Set before CreateRDOSession further down, so the session opens a store inside this
            // test's folder; swapping the order would point it elsewhere.
            Environment.SetEnvironmentVariable("MAILSTORE_PATH", Path.Combine(_dir, "store"));
            // A fresh in-memory store per test, so index rows never carry over. With
            // XpoDefault.Session cleared, a parameterless UnitOfWork binds to this data layer.
            XpoDefault.DataLayer = new SimpleDataLayer(new DevExpress.Xpo.DB.InMemoryDataStore());
            XpoDefault.Session = null;
            // All three are loaded from paths inside _dir into the static fields the screens read,
            // so every test starts from its own files.
            Core.Common.OIConfig = Config.Load(Path.Combine(_dir, "Outlook Elledex Config.xml"));
            Core.Common.MDB = MasterData.LoadMasterData(Path.Combine(_dir, "MasterData.xml"));
            Core.Common.OIConfigUser = UserConfig.Load(Path.Combine(_dir, "UserConfig.xml"));
            _session = RDOExtension.CreateRDOSession(true);
            var tasks = _session.GetDefaultFolder(rdoDefaultFolders.olFolderTasks);
            // New activities are saved to the store's default Tasks folder, because
            // NewSavedActivity passes this folder configuration to ShowNewActivityForm.
            Core.Common.OIConfig.Outlook.Vorgang = new OLFolderConfig { FolderPath = tasks.FolderPath, EntryID = tasks.EntryID, StoreID = tasks.StoreID, FolderType = XPOBaseFolder.FolderTypes.Vorgaenge };
        }

        public void Dispose()
        {
            // ToList copies the open forms first, because disposing a form removes it from
            // Application.OpenForms while the loop runs.
            UiThread.Run(() => { foreach (var form in Application.OpenForms.Cast<Form>().ToList()) form.Dispose(); });
            Environment.SetEnvironmentVariable("MAILSTORE_PATH", null);
            XpoDefault.DataLayer = null;
            // The appointments table is static and is filled by LoadTblAppointments. Clearing it
            // keeps one test's appointments out of the next.
            Core.Common.TblAppointments.Clear();
            Directory.Delete(_dir, true);
        }

        /// <summary>A field the screen keeps private (a designer field without a property).</summary>
        private static T Private<T>(object screen, string name) =>
            (T)screen.GetType().GetField(name, System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance).GetValue(screen);

        /// <summary>A new activity, opened as 008's "new activity" opens it, its subject (and categories) typed, "Erledigt" ticked when done, and saved.</summary>
        private static ActivityForm NewSavedActivity(string subject, string categories = null, bool done = false)
        {
            // The window appears on the interface thread, and Open waits for it and returns it.
            FormConnector.GetInstance().ShowNewActivityForm(Core.Common.OIConfig.Outlook.Vorgang);
            var form = UiThread.Open<ActivityForm>();
            UiThread.Run(() =>
            {
                // A new activity starts today.
                Assert.Equal(DateTime.Today, ((DateTime)form.StartDateDateEdit.EditValue).Date);
                Assert.Equal(DateTime.Today, ((DateTime)form.DueDateDateEdit.EditValue).Date);
                // Fields are reached through the layout control by the captions the user sees, not
                // through the editors' names.
                UserInput.Type(form.LayoutControl1, "Betreff", subject);
                if (categories != null) UserInput.Type(form.LayoutControl1, "Kategorien", categories);
                if (done) UserInput.Tick(form.LayoutControl1, "Erledigt");
                // "Speichern" saves and leaves the window open. Callers go on to read its EntryID,
                // ActivityItem and title.
                UserInput.Click(form, "Speichern");
            });
            // Called after the save, before the still-open window is handed to the caller.
            UiThread.NoDialog();
            return form;
        }

        [Fact]
        public void NewActivityIsEditedAndSavedToTheMailStore()
        {
            // Taken before any work, so the later log check looks only at files written during
            // this test.
            var started = DateTime.Now;
            // Done already when first saved (no error about its reminder).
            var form = NewSavedActivity("Angebot Muster GmbH", "Kunde;Angebot", true);

            // The entry ID comes from the window after its first save and is looked up in the
            // test's own session.
            var task = (RDOTaskItem)_session.GetMessageFromID(form.EntryID);
            Assert.Equal("Angebot Muster GmbH", task.Subject);
            Assert.Equal("Kunde, Angebot", task.Categories);
            Assert.True(task.Complete);
            // Saved, the window is titled with its subject.
            Assert.Equal("Angebot Muster GmbH", UiThread.Run(() => form.Text));

            // Opened again by its entry ID (as 008's command line and the add-in do): the done status and its categories.
            UiThread.Run(() => form.Dispose());
            // Reopens the same task by entry ID only (second argument null), so everything shown
            // is read back from the store.
            FormConnector.GetInstance().ShowActivityForm(task.EntryID, null);
            form = UiThread.Open<ActivityForm>();
            Assert.Equal("Angebot Muster GmbH", UiThread.Run(() => form.SubjectTextEdit.Text));
            Assert.Equal((int)OutlookTaskStatus.Complete, UiThread.Run(() => form.ActivityItem.Status.OutlookStatus));
            Assert.Equal("Kunde;Angebot", UiThread.Run(() => form.CategoriesTextEdit.Text));
            // "Erledigt" cleared and saved: the task is no longer complete, in the store and in the index.
            UiThread.Run(() =>
            {
                // The box was ticked at creation, so this click clears it.
                UserInput.Tick(form.LayoutControl1, "Erledigt");
                // "&&" is the WinForms escape for one shown ampersand; the caption is matched as
                // the control's Text holds it.
                UserInput.Click(form, "Speichern && Schließen");
            });
            UiThread.NoDialog();
            var saved = (RDOTaskItem)RDOExtension.CreateRDOSession(true).GetMessageFromID(task.EntryID);
            Assert.False(saved.Complete);
            Assert.NotEqual(rdoTaskStatus.olTaskComplete, saved.Status);
            // The percent value expected once the task is no longer complete.
            Assert.Equal(75, saved.PercentComplete);
            // A new UnitOfWork on XpoDefault.DataLayer reads the index row written when the window
            // saved. Single also fails if the task was indexed twice.
            var indexed = new UnitOfWork().Query<XPOActivity>().Single(a => a.EntryID == task.EntryID);
            Assert.NotEqual((int)OutlookTaskStatus.Complete, indexed.OIStatus);
            Assert.Equal("Kunde, Angebot", indexed.Categories);
            // Indexed without an error in the program's log.
            var log = Core.Common.GetLocalPath("log");
            // Only .txt files written since the test started count, and only if the log folder
            // exists. A file naming the Categories property would mean indexing reported a
            // failure.
            if (Directory.Exists(log)) Assert.DoesNotContain(Directory.GetFiles(log, "*.txt", SearchOption.AllDirectories),
                f => File.GetLastWriteTime(f) >= started && File.ReadAllText(f).Contains("OlPropertyName:Categories"));
        }

        /// <summary>An appointment in the configured calendar (today, or that many days later).</summary>
        private RDOAppointmentItem CalendarAppointment(int days = 0)
        {
            // Pointing the Termin configuration at the default calendar makes the loaded table and
            // the planning read the appointment created here.
            var calendar = _session.GetDefaultFolder(rdoDefaultFolders.olFolderCalendar);
            Core.Common.OIConfig.Outlook.Termin = new OLFolderConfig { FolderPath = calendar.FolderPath, EntryID = calendar.EntryID, StoreID = calendar.StoreID, FolderType = XPOBaseFolder.FolderTypes.Termine };
            var appointment = (RDOAppointmentItem)calendar.Items.Add("IPM.Appointment");
            appointment.Subject = "Montage Muster GmbH";
            // With days = 1 the appointment runs tomorrow from 09:00 to 11:00. With the default 0
            // it runs today.
            appointment.Start = DateTime.Today.AddDays(days).AddHours(9);
            appointment.End = DateTime.Today.AddDays(days).AddHours(11);
            appointment.Save();
            return appointment;
        }

        /// <summary>An appointment in the configured calendar, loaded as 008 loads them at its start (with the time module).</summary>
        private RDOAppointmentItem LoadedAppointment(int days = 0)
        {
            var appointment = CalendarAppointment(days);
            // The handler is attached before LoadTblAppointments, so a load that completes quickly
            // still sets the event.
            var filled = new ManualResetEventSlim();
            EventHandler onFilled = (s, e) => filled.Set();
            Core.Common.AppointmentsTableComplete += onFilled;
            Core.Common.LoadTblAppointments(false);
            // Wait returns false after 20 seconds without throwing. The Contains assertion below
            // then reports an appointment that never arrived.
            filled.Wait(TimeSpan.FromSeconds(20));
            // Detached from the static event so handlers do not pile up across the several calls
            // in one test or across tests.
            Core.Common.AppointmentsTableComplete -= onFilled;
            Assert.Contains(Core.Common.TblAppointments, r => r.EntryID == appointment.EntryID);
            return appointment;
        }

        [Fact]
        public void TimeRecordedInThePreviewIsSavedToTheAppointment()
        {
            // Loaded into the appointments table first, so the preview's time pane has the
            // appointment's row to work on.
            var appointment = LoadedAppointment();
            // As the appointments view and the resource planning show the chosen appointment in their preview.
            var preview = UiThread.Run(() =>
            {
                var control = new PreviewControl { Dock = DockStyle.Fill };
                // The host form is shown and 900 high, so the layout actually places the save
                // button and the bounds check below is meaningful.
                new Form { Controls = { control }, Height = 900 }.Show();
                control.LoadFromAppointment(appointment.EntryID);
                return control;
            });
            // The button is reached by reflection because the screen exposes no property for it.
            var save = Private<DevExpress.XtraEditors.SimpleButton>(preview, "_SimpleButtonSaveAppointment");
            UiThread.Run(() =>
            {
                // The time pane is ready for input, its "Speichern" in view; showing the appointment changed nothing.
                Assert.Equal("Montage Muster GmbH", preview.TextEditAppointmentSubject.Text);
                Assert.True(preview.TimerControl1.Enabled);
                Assert.True(save.Visible && save.Text == "Speichern" && preview.LayoutControlAppointment.ClientRectangle.Contains(save.Bounds));
                // Read through a separate session before the save: no "TerminText" property yet,
                // so the later value can only come from this save.
                Assert.Null(((IRDOUserProperties)((RDOAppointmentItem)RDOExtension.CreateRDOSession(true).GetMessageFromID(appointment.EntryID)).UserProperties).Find("TerminText"));
                // The user types into the description and presses "Speichern".
                preview.TimerControl1.TerminTextMemoEdit.MaskBox.Text = "Gerüst aufgebaut";
                save.PerformClick();
            });
            UiThread.NoDialog();
            // Read through a new session, so the property must have reached the store.
            var saved = (RDOAppointmentItem)RDOExtension.CreateRDOSession(true).GetMessageFromID(appointment.EntryID);
            Assert.Equal("Gerüst aufgebaut", ((IRDOUserProperties)saved.UserProperties).Find("TerminText")?.Value);
        }

        [Fact]
        public void PreviewShowsATiffPicture()
        {
            var picture = Path.Combine(_dir, "Plan.tiff");
            // A 40 × 30 bitmap written as TIFF. The width check confirms the picture box shows
            // this image and not just any image.
            using (var bitmap = new System.Drawing.Bitmap(40, 30)) bitmap.Save(picture, System.Drawing.Imaging.ImageFormat.Tiff);
            // As the views and dialogs show a document in their preview.
            var preview = UiThread.Run(() =>
            {
                var control = new PreviewControl { Dock = DockStyle.Fill };
                new Form { Controls = { control } }.Show();
                control.LoadFromFile(picture);
                return control;
            });
            UiThread.Run(() => Assert.True(preview.PictureEdit1.Visible && preview.PictureEdit1.Image?.Width == 40));
        }

        [Fact]
        public void PreviewShowsASlideshowAndAnOpenDocumentText()
        {
            var preview = UiThread.Run(() =>
            {
                var control = new PreviewControl { Dock = DockStyle.Fill };
                new Form { Controls = { control } }.Show();
                return control;
            });
            // The shell's previewer shows them (a spreadsheet can't read them).
            foreach (var file in new[] { Path.Combine(_dir, "Vortrag.ppsx"), Path.Combine(_dir, "Brief.odt") })
            {
                // Empty files are enough, because only the choice of viewer and the path it
                // receives are checked.
                File.WriteAllText(file, "");
                UiThread.Run(() => preview.LoadFromFile(file));
                // The file path is the assertion message, so a failure names the format that was
                // not shown.
                UiThread.Run(() => Assert.True(preview.PreviewHandlerHostControl1.Visible && preview.PreviewHandlerHostControl1.FilePath == file, file));
            }
        }

        [Fact]
        public void ResourcePlanningsTimePaneSavesOneAppointmentAfterTheOther()
        {
            // Two coming appointments, as the planning lists them.
            var first = LoadedAppointment(1);
            // Second appointment, loaded separately so the planning lists two entries.
            var next = LoadedAppointment(2);
            var started = DateTime.Now;
            // A master-data user under the program's user name gives the planning a resource for
            // that user.
            Core.Common.MDB.Users.Add(new MasterData.User { Name = Core.Common.Benutzer, EMail = "planer@example.invalid" });
            UiThread.Run(() => RessourcenPlanungForm.GetRessourcenPlanungFormInstanceAndShow());
            var form = UiThread.Open<RessourcenPlanungForm>();
            // The scheduler's appointment list is a plain ListView among its child controls, and
            // exactly one is expected.
            var list = UiThread.Run(() => form.SchedulerControl1.Controls.OfType<ListView>().Single());
            var preview = form.PreviewControl1;
            var save = Private<DevExpress.XtraEditors.SimpleButton>(preview, "_SimpleButtonSaveAppointment");
            // The user clicks the appointment in the list, types into the description and presses "Speichern".
            void RecordTime(RDOAppointmentItem appointment, string text, string type = null)
            {
                // Waits until the list holds the item whose scheduler appointment carries this
                // entry ID in its "EntryID" custom field.
                UiThread.Until(() => list.Items.Cast<ListViewItem>().FirstOrDefault(i => ((DevExpress.XtraScheduler.Appointment)i.Tag).CustomFields["EntryID"] as string == appointment.EntryID));
                UiThread.Run(() =>
                {
                    // The item is selected while the list has focus, as a user's click would leave
                    // it. The assertion confirms the focus really went there.
                    list.Focus();
                    list.SelectedItems.Clear();
                    list.Items.Cast<ListViewItem>().First(i => ((DevExpress.XtraScheduler.Appointment)i.Tag).CustomFields["EntryID"] as string == appointment.EntryID).Selected = true;
                    Assert.True(list.Focused);
                });
                // Waits until the time pane shows the appointment just selected and accepts input,
                // so the text and the save apply to that appointment.
                UiThread.Until(() => preview.TimerControl1.TimerInfos?.EntryID == appointment.EntryID && preview.TimerControl1.Enabled ? "" : null);
                UiThread.Run(() =>
                {
                    if (type != null)
                    {
                        // The type is chosen on the combo box's inner ComboBox, the first of its
                        // child controls.
                        preview.TimerControl1.ComboBoxEditTyp.Focus();
                        ((ComboBox)preview.TimerControl1.ComboBoxEditTyp.Controls[0]).SelectedItem = type;
                    }
                    // Focus moves field by field, then to the button, as a user tabbing or
                    // clicking through would move it.
                    preview.TimerControl1.TerminTextMemoEdit.Focus();
                    preview.TimerControl1.TerminTextMemoEdit.MaskBox.Text = text;
                    save.Focus();
                    save.PerformClick();
                });
            }
            // Recorded first, without a type, so only its text is checked later.
            RecordTime(first, "Gerüst aufgebaut");
            // Recorded second, with the type "TerminAbrechnung", which ends up in the "TerminType"
            // property.
            RecordTime(next, "Gerüst abgebaut", "TerminAbrechnung");
            // The planning is closed before the store is read.
            UiThread.Run(() => form.Close());
            UiThread.NoDialog();

            // Each appointment is read through a new session. The first must still hold its own
            // text after the second was saved.
            Assert.Equal("Gerüst aufgebaut", ((IRDOUserProperties)((RDOAppointmentItem)RDOExtension.CreateRDOSession(true).GetMessageFromID(first.EntryID)).UserProperties).Find("TerminText")?.Value);
            var saved = (IRDOUserProperties)((RDOAppointmentItem)RDOExtension.CreateRDOSession(true).GetMessageFromID(next.EntryID)).UserProperties;
            // Text and type are compared as one pair, in that order.
            Assert.Equal(new object[] { "Gerüst abgebaut", "TerminAbrechnung" }, new[] { saved.Find("TerminText")?.Value, saved.Find("TerminType")?.Value });
            // Nothing went wrong on the way (the program logs what it does not show).
            var log = Core.Common.GetLocalPath("log");
            // Any log file written since the start that mentions TimerControl fails the test.
            if (Directory.Exists(log)) Assert.DoesNotContain(Directory.GetFiles(log, "*.txt", SearchOption.AllDirectories),
                f => File.GetLastWriteTime(f) >= started && File.ReadAllText(f).Contains("TimerControl"));
        }

        /// <summary>
        /// Set by the recorder's RecordFinished handler on the interface thread and polled by Until
        /// from the test thread. It stays null until the recorder hands on a file.
        /// </summary>
        private string _recorded;

        // The stand-in microphone (stubs/NAudio) plays a tone from a WAV file; the recorder is opened on it.
        private ElledexRecorderForm OpenRecorderOnATone()
        {
            var tone = Path.Combine(_dir, "tone.wav");
            // Three seconds of a 440 Hz tone at half gain, 44,100 Hz mono, written as 16-bit PCM.
            NAudio.Wave.WaveFileWriter.CreateWaveFile16(tone, new NAudio.Wave.SampleProviders.SignalGenerator(44100, 1) { Frequency = 440, Gain = 0.5 }.Take(TimeSpan.FromSeconds(3)));
            // The device named "Mikrofon" is mapped to the tone file before the recorder is
            // created. AssertSavedRecordingIsLongerThan clears the variable again.
            Environment.SetEnvironmentVariable("NAUDIO_CAPTURE_DEVICES", "Mikrofon=" + tone);
            return UiThread.Run(() =>
            {
                var recorder = new ElledexRecorderForm();
                // Subscribed before Show, so the finished file is caught however soon it is handed
                // on.
                recorder.RecordFinished += (s, e) => _recorded = e.FilePath;
                recorder.Show();
                return recorder;
            });
        }

        // "Speichern und Schließen", answered Yes; the file handed on is longer than the given seconds.
        private void AssertSavedRecordingIsLongerThan(ElledexRecorderForm form, double seconds)
        {
            // Posted rather than run, because the click raises a question that must be answered
            // from outside. Answer then picks Yes.
            UiThread.Post(() => form.BarButtonItemSaveAndClose.PerformClick());
            UiThread.Answer(DialogResult.Yes);

            // Polls until the handler has stored the path of the finished file.
            UiThread.Until(() => _recorded);
            Environment.SetEnvironmentVariable("NAUDIO_CAPTURE_DEVICES", null);
            // The length is measured from the file itself. The message shows the actual length
            // when the check fails.
            using (var wav = new NAudio.Wave.WaveFileReader(_recorded))
                Assert.True(wav.TotalTime > TimeSpan.FromSeconds(seconds), wav.TotalTime.ToString());
        }

        [Fact]
        public void DictationIsRecordedToAWaveFile()
        {
            var form = OpenRecorderOnATone();
            // Starts recording. The 1.5-second sleep lets roughly that much of the tone be
            // captured.
            UiThread.Run(() => form.BarButtonItemChangeRecStatus.PerformClick());
            Thread.Sleep(1500);
            AssertSavedRecordingIsLongerThan(form, 0.5);
        }

        [Theory]
        [InlineData("Einfügen")]
        [InlineData("Anfügen")]
        public void DictationTakenAgainWithThePlayerAtTheStartKeepsTheRecording(string mode)
        {
            var form = OpenRecorderOnATone();
            // A take, the player back at its start after it; then the mode and a second take.
            UiThread.Run(() => { form.BarCheckItemJumpToStartAfterRecord.PerformClick(); form.BarButtonItemChangeRecStatus.PerformClick(); });
            Thread.Sleep(1500);
            // Stops the first take, picks the insert or append mode, then starts the second take.
            UiThread.Run(() => { form.BarButtonItemChangeRecStatus.PerformClick(); (mode == "Einfügen" ? form.BarButtonItemModusEinfügen : form.BarButtonItemModusAnfügen).PerformClick(); form.BarButtonItemChangeRecStatus.PerformClick(); });
            Thread.Sleep(1500);
            // Two takes of about 1.5 s give about 3.0 s, above 2.5. If the second take replaced
            // the first, the file would be about 1.5 s and the test would fail.
            AssertSavedRecordingIsLongerThan(form, 2.5);
        }

        [Fact]
        public void RecordedLengthShowsTenthsOfASecondAsTheirHundredths()
        {
            // Under the German culture the program runs in, 12,5 s reads 12:50.
            var culture = Thread.CurrentThread.CurrentCulture;
            Thread.CurrentThread.CurrentCulture = new System.Globalization.CultureInfo("de-DE");
            // 12.5 seconds gives 12 whole seconds and 0.5 s written as 50 hundredths, so "12:50".
            // The culture is restored in finally even if the assertion fails.
            try { Assert.Equal("12:50", ElledexRecorderForm.GetLengthString(12.5)); }
            finally { Thread.CurrentThread.CurrentCulture = culture; }
        }

        [Fact]
        public void GridLayoutSavedAlsoPublicIsRestoredWhereTheUserHasNone()
        {
            // The public folder beside the configuration.
            Core.Common.OIConfig.ConfigPath = Path.Combine(_dir, "Outlook Elledex Config.xml");
            Directory.CreateDirectory(Core.Common.GetPublicPath("FormSettings"));
            // Each call builds a grid whose form and view carry the same names. The test relies on
            // this so that the second grid finds the layout saved from the first.
            DevExpress.XtraGrid.Views.Grid.GridView Grid()
            {
                var grid = new DevExpress.XtraGrid.GridControl();
                var view = (DevExpress.XtraGrid.Views.Grid.GridView)grid.MainView;
                view.Name = "GridViewLayout";
                view.Columns.AddField("Betreff").Visible = true;
                new Form { Name = "LayoutForm", Controls = { grid } }.Show();
                return view;
            }
            UiThread.Run(() =>
            {
                var view = Grid();
                view.Columns[0].Visible = false;
                // The layout is saved with its only column hidden. Its public copy is what the
                // second grid has to fall back on.
                view.SaveLayoutToXml(true, "", false, true);
                // Deleting the user's own layout file leaves only the public copy to restore from.
                File.Delete(view.GetLayoutPath());
                var other = Grid();
                other.RestoreLayoutFromXml(false);
                // The column is visible when created, so a hidden column proves the public layout
                // was applied.
                Assert.False(other.Columns[0].Visible);
            });
        }

        [Fact]
        public void TimeSheetSavedFromTheReportDesignerGoesToItsActivity()
        {
            // Saved first, so its OITaskID exists to link the appointments below.
            var activity = NewSavedActivity("Wartung");
            Core.Common.OIConfig.ConfigPath = Path.Combine(_dir, "Outlook Elledex Config.xml");
            // Recomputes the public paths from the configuration path set just above; without it
            // the reports folder would not move beside the configuration.
            Core.Common.SetPublicPathMembers();
            Directory.CreateDirectory(Core.Common.PublicReportsPathAppointment);
            // The shipped layout, each value in its own column of the row, beside the configuration, where 017 copies
            // the program's Reports folder.
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Reports", "Appointments", "OI-Stundennachweis.repx"), Path.Combine(Core.Common.PublicReportsPathAppointment, "OI-Stundennachweis.repx"), true);
            // The sheet's number is kept in the documents' root; the activities' documents are filed in their folder's.
            Core.Common.OIConfig.Documents.RootPath = _dir;
            // Where the activity's documents, and with them the saved sheets, are filed.
            Core.Common.OIConfig.Outlook.Vorgang.DocPath = Path.Combine(_dir, "Dokumente");
            // An appointment of the activity, its time sheet saved into the activity from the report designer.
            void SaveTimeSheet(string subject)
            {
                var appointment = (RDOAppointmentItem)_session.GetDefaultFolder(rdoDefaultFolders.olFolderCalendar).Items.Add("IPM.Appointment");
                appointment.Subject = subject;
                appointment.Start = DateTime.Today.AddHours(9);
                appointment.End = DateTime.Today.AddHours(10);
                appointment.UserProperties.Add("OITaskID", rdoUserPropertyType.olText).Value = activity.ActivityItem.OITaskID;
                appointment.UserProperties.Add("TerminKm", rdoUserPropertyType.olNumber).Value = 42;
                appointment.UserProperties.Add("TerminFahrzeitMinutes", rdoUserPropertyType.olInteger).Value = 35;
                appointment.UserProperties.Add("TerminKostenh", rdoUserPropertyType.olCurrency).Value = 65;
                appointment.UserProperties.Add("TerminKostenKm", rdoUserPropertyType.olCurrency).Value = 2;
                appointment.Save();
                // Behind the licence: its time module, which the time sheet needs.
                Core.Common.ModulElledexTime = true;
                // The reset goes through Run on the interface thread, so it is queued behind the
                // posted CreateHourReport, and the module flag is still on when that call begins.
                try { UiThread.Post(() => FormConnector.GetInstance().CreateHourReport(appointment.EntryID)); }
                finally { UiThread.Run(() => Core.Common.ModulElledexTime = false); }
                // Waits for the designer that CreateHourReport opens.
                var designer = UiThread.Open<ReportDesignerForm>();
                UiThread.Run(() => UserInput.Click(designer, "In Vorgang speichern"));
                UiThread.NoDialog();
                // The designer is disposed so the next call's Open finds the new window.
                UiThread.Run(() => designer.Dispose());
            }
            SaveTimeSheet("Wartung Heizung");
            // A second sheet for the same activity, which must end up in a file of its own.
            SaveTimeSheet("Wartung Lüftung");

            // Each sheet is kept in its own file, read from its entry (the fields the layout binds under their German
            // headers, not every column of the appointment's row; the page's text lines joined, as the row wraps).
            var texts = UiThread.Run(() => activity.ActivityItem.ActivityEntries.Select(a => a.FilePath).Where(f => f != null && f.EndsWith(".pdf")).ToList())
                .Select(pdf => System.Text.Encoding.ASCII.GetString(PdfSharp.Pdf.IO.PdfReader.Open(pdf, PdfSharp.Pdf.IO.PdfDocumentOpenMode.ReadOnly).Pages[0].Contents.CreateSingleContent().Stream.UnfilteredValue)
                    .Replace(") Tj T*\n(", "").Replace("\\(", "(").Replace("\\)", ")")).ToList();
            // One PDF per save, taken in the order of the activity's entries.
            Assert.Equal(2, texts.Count);
            Assert.Contains("Betreff: Wartung Heizung", texts[0]);
            Assert.Contains("Km: 42; Fahrzeit (in min): 35; Kosten je Stunde: 65; Kosten je km: 2", texts[0]);
            Assert.DoesNotContain("EntryID:", texts[0]);
            // Only the prefix is checked, because the "ü" of "Lüftung" does not survive ASCII
            // decoding.
            Assert.Contains("Betreff: Wartung L", texts[1]);
            // The activity's window lists both sheets among its entries.
            Assert.Equal(2, UiThread.Run(() => ((System.Collections.Generic.IEnumerable<string>)activity.ActivityEntriesListBoxControl.DataSource).Count(t => t.EndsWith(".pdf"))));
        }

        [Fact]
        public void SignatureLeavesTheTextOfAWorkCellWithoutMarks()
        {
            // The same setup as the time sheet test: configuration path, public paths recomputed,
            // and the shipped layout copied into the reports folder.
            Core.Common.OIConfig.ConfigPath = Path.Combine(_dir, "Outlook Elledex Config.xml");
            Core.Common.SetPublicPathMembers();
            Directory.CreateDirectory(Core.Common.PublicReportsPathAppointment);
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Reports", "Appointments", "OI-Stundennachweis.repx"), Path.Combine(Core.Common.PublicReportsPathAppointment, "OI-Stundennachweis.repx"), true);
            Core.Common.OIConfig.Documents.RootPath = _dir;
            var appointment = (RDOAppointmentItem)_session.GetDefaultFolder(rdoDefaultFolders.olFolderCalendar).Items.Add("IPM.Appointment");
            appointment.Subject = "Wartung Heizung";
            appointment.Save();
            // The time module flag is on only while CreateHourReport starts, and the reset is
            // queued behind it on the interface thread.
            Core.Common.ModulElledexTime = true;
            try { UiThread.Post(() => FormConnector.GetInstance().CreateHourReport(appointment.EntryID)); }
            finally { UiThread.Run(() => Core.Common.ModulElledexTime = false); }
            var designer = UiThread.Open<ReportDesignerForm>();
            // The layout's work cell, its text without the two approval marks.
            var work = new DevExpress.XtraReports.UI.XRControl { Name = "Work", Text = "Arbeiten ausgeführt" };
            UiThread.Run(() =>
            {
                designer.XrDesignMdiController1.ActiveDesignPanel.Report.Controls.Add(work);
                // The signature button must be visible before it is pressed.
                Assert.True(designer.SimpleButtonSignatureOK.Visible);
                designer.SimpleButtonSignatureOK.PerformClick();
            });
            UiThread.NoDialog();
            // Read after NoDialog. The control's text must come out of the signature unchanged.
            Assert.Equal("Arbeiten ausgeführt", work.Text);
        }

        [Fact]
        public void FileHandedOnToAnActivityIsMovedIntoItsDocumentFolder()
        {
            var activity = NewSavedActivity("Wartung");
            // Set before the hand-over, so the file is moved under this folder.
            Core.Common.OIConfig.Outlook.Vorgang.DocPath = Path.Combine(_dir, "Dokumente");
            // A file of the import folder, handed on as 008's file import hands it on: for the activity, moved.
            var scan = Path.Combine(_dir, "Scan.pdf");
            File.WriteAllText(scan, "Scan");
            // The entry is handed on with the activity's OITaskID and a file that still exists in
            // the import location.
            UiThread.Run(() => FormConnector.GetInstance().AddEntryToActivity(new ActivityEntry { Subject = "Scan", FilePath = scan }, false, false, null, activity.ActivityItem.OITaskID, true));
            UiThread.NoDialog();

            // The activity is reloaded from its Outlook task by entry ID, so the entry's path is
            // the one that was stored.
            var entry = Core.OutlookHelper.OutlookController.GetActivityItemFromOlTask(activity.EntryID, null, true).ActivityEntries.Single(e => e.Subject == "Scan");
            Assert.False(File.Exists(scan));
            Assert.StartsWith(Path.Combine(_dir, "Dokumente"), entry.FilePath);
            // Moved, not copied: the source is gone, and the new file under "Dokumente" keeps its
            // content.
            Assert.Equal("Scan", File.ReadAllText(entry.FilePath));
        }

        [Fact]
        public void SharepointPermissionGrantedForWritingReadsAndEndsAtTheDeadline()
        {
            // Ten days from today, so the dialog must carry the deadline over to the changed
            // permission.
            var deadline = DateTime.Today.AddDays(10);
            var permissions = new System.Collections.Generic.List<APIOI.PermissionSharepoint>
            {
                new APIOI.PermissionSharepoint { EMail = "erika@example.org" },
                new APIOI.PermissionSharepoint { EMail = "max@example.org" },
            };
            // Set up as GetSharepointPermissionsViaDialog sets it up (shown here without its modal loop).
            var form = UiThread.Run(() =>
            {
                // Shown without ShowDialog, so the test thread keeps control and can read the
                // result after OK.
                var dialog = new SharepointPermissonForm();
                dialog.BindingSourcePerMissonsSharepoint.DataSource = permissions;
                dialog.Path = "Angebot.docx";
                dialog.Deadline = deadline;
                dialog.Show();
                return dialog;
            });
            // Edits count once the dialog is shown (its isShown).
            UiThread.Until(() => Private<bool>(form, "isShown") ? "" : null);
            // Mono's DataGridView fails to place its current cell when this grid's window is made (README, 011).
            UiThread.Run(() => UiThread.Errors.RemoveAll(e => e.Contains("DataGridView.MoveCurrentCell")));
            var granted = UiThread.Run(() =>
            {
                // Row 1 is the second entry of the list. It is the only row edited, so exactly one
                // change is expected back.
                form.GridViewMain.SetRowCellValue(1, "CanWrite", true);
                form.BarButtonItemOK.PerformClick();
                Assert.Equal(DialogResult.OK, form.DialogResult);
                return form.GetChangesPermissions();
            });

            // Giving write access also sets read access, and the dialog's deadline becomes the
            // permission's expiry date.
            var permission = Assert.Single(granted);
            Assert.Equal("max@example.org", permission.EMail);
            Assert.True(permission.CanRead);
            Assert.Equal(deadline, permission.ExperiationDate);
            UiThread.NoDialog();
        }

        [Fact]
        public void UserConfigIsSavedWhenItsFormCloses()
        {
            // The save goes to a file in this test's folder. The path is cleared after the close
            // and before the file is read back through its own explicit path.
            Core.Common.LocalUserConfigPath = Path.Combine(_dir, "UserConfig.xml");
            // Posted, then the window is awaited with Open.
            UiThread.Post(() => FormConnector.GetInstance().ShowUserConfig());
            var form = UiThread.Open<UserConfigForm>();
            UiThread.Run(() =>
            {
                ((UserConfig)form.PropertyGridControl1.SelectedObject).IsAutoTouchDisabled = true;
                form.Close();
            });
            Core.Common.LocalUserConfigPath = null;
            // Loaded fresh from disk, so the flag can only be true if closing the form wrote the
            // file.
            Assert.True(UserConfig.Load(Path.Combine(_dir, "UserConfig.xml")).IsAutoTouchDisabled);
        }

        [Fact]
        public void TaskListShowsTheContactsActivities()
        {
            using (var uow = new UnitOfWork())
            {
                // Two activities under different contact IDs. The filter below must keep only the
                // one for K1.
                new XPOActivity(uow) { Subject = "Angebot", OIContactID = "K1" };
                new XPOActivity(uow) { Subject = "Reklamation", OIContactID = "K2" };
                uow.CommitChanges();
            }
            // As ContactForm shows a contact's activities.
            var tasks = UiThread.Run(() =>
            {
                var control = new TaskViewControl();
                new Form { Controls = { control } }.Show();
                control.SetFixedFilter("[OIContactID] = 'K1'");
                return control;
            });
            // Polls until at least one row appears. The next check then requires exactly one.
            UiThread.Until(() => tasks.GridView.RowCount > 0 ? "" : null);
            UiThread.Run(() =>
            {
                Assert.Equal(1, tasks.GridView.RowCount);
                Assert.Equal("Angebot", tasks.GridView.GetRowCellValue(0, "Subject"));
            });
            UiThread.NoDialog();
        }

        [Fact]
        public void ContactChangeIsCarriedOverToTheCompanysOtherContacts()
        {
            var folder = _session.GetDefaultFolder(rdoDefaultFolders.olFolderContacts);
            Core.Common.OIConfig.Outlook.Adresse = new OLFolderConfig { FolderPath = folder.FolderPath, EntryID = folder.EntryID, StoreID = folder.StoreID, FolderType = XPOBaseFolder.FolderTypes.Kontakte };
            // Creates an Outlook contact at "Muster GmbH" and a matching index row with the same
            // entry ID. AcceptChanges leaves the contact with no pending changes, so only the
            // department set later counts as changed.
            ContactItem Indexed(string id, string first)
            {
                var olContact = (RDOContactItem)folder.Items.Add("IPM.Contact");
                olContact.FirstName = first;
                olContact.CompanyName = "Muster GmbH";
                olContact.Save();
                using (var uow = new UnitOfWork())
                {
                    var xpo = new XPOContact(uow) { EntryID = olContact.EntryID, OIContactID = id, FirstName = first, CompanyName = "Muster GmbH" };
                    uow.CommitChanges();
                    var contact = ContactExtensions.AsContactItem(xpo);
                    contact.AcceptChanges();
                    return contact;
                }
            }
            var erika = Indexed("K1", "Erika");
            var max = Indexed("K2", "Max");
            // As ContactForm does before its save: the changes known, then the changer started.
            erika.BeginEdit();
            erika.Department = "Vertrieb";
            var changer = ContactChanger.Create(erika);
            // Start is posted because it opens the changer window, which Open then waits for.
            UiThread.Post(() => changer.Start(null));
            var form = UiThread.Open<ContactChangerForm>();
            UiThread.Run(() =>
            {
                // Sets the second editor value of the first child row to true, then confirms with
                // OK.
                var row = Private<DevExpress.XtraVerticalGrid.VGridControl>(form, "VGridControl1").Rows[0];
                ((DevExpress.XtraVerticalGrid.Rows.MultiEditorRow)row.ChildRows[0]).PropertiesCollection[1].Value = true;
                Private<DevExpress.XtraEditors.SimpleButton>(form, "SimpleButtonOK").PerformClick();
            });
            UiThread.NoDialog();

            // The other contact at the same company now holds the new department in the store,
            // read through a new session.
            Assert.Equal("Vertrieb", ((RDOContactItem)RDOExtension.CreateRDOSession(true).GetMessageFromID(max.EntryID)).Department);
        }

        [Fact]
        public void ResourcePlanningShowsTheCalendarsAppointmentsAndItsResources()
        {
            // Opened before anything filled the appointments table (a start without the time module).
            CalendarAppointment();
            Core.Common.MDB.Users.Add(new MasterData.User { Name = Core.Common.Benutzer, EMail = "planer@example.invalid" });
            UiThread.Run(() => RessourcenPlanungForm.GetRessourcenPlanungFormInstanceAndShow());
            var form = UiThread.Open<RessourcenPlanungForm>();
            var shown = UiThread.Until(() => form.SchedulerDataStorage1.Appointments.Items.FirstOrDefault(a => a.Subject == "Montage Muster GmbH"));
            // CalendarAppointment starts the appointment today at 09:00.
            Assert.Equal(DateTime.Today.AddHours(9), shown.Start);
            // The resources the planning adds: the user's shown, the unknown one's hidden.
            var list = Private<DevExpress.XtraScheduler.UI.ResourcesCheckedListBoxControl>(form, "_ResourcesCheckedListBoxControl1");
            // Each resource is rendered as "name:checked". The user's own resource is checked and
            // "_Unbekannt" is unchecked.
            UiThread.Run(() => Assert.Equal(new[] { Core.Common.Benutzer + ":True", "_Unbekannt:False" },
                Enumerable.Range(0, list.Items.Count).Select(i => list.Items[i] + ":" + list.GetItemChecked(i))));
            // Its ribbon's items each say what they do.
            var ribbon = UiThread.Run(() => UserInput.RibbonTexts(form));
            // No empty caption among the ribbon's items.
            Assert.DoesNotContain("", ribbon);
            Assert.Contains("Heute", ribbon);
            UiThread.NoDialog();
        }

        [Fact]
        public void ResourcePlanningsTimelineOpensAgainWithItsScales()
        {
            Core.Common.MDB.Users.Add(new MasterData.User { Name = Core.Common.Benutzer, EMail = "planer@example.invalid" });
            UiThread.Run(() => RessourcenPlanungForm.GetRessourcenPlanungFormInstanceAndShow());
            var form = UiThread.Open<RessourcenPlanungForm>();
            // The user switches to "Zeitachse", has only the days' scale on and closes the planning.
            UiThread.Run(() =>
            {
                UserInput.Click(form, "Zeitachse");
                // Scale 0 on and scale 1 off, so the reopened planning must restore exactly that
                // pair.
                form.SchedulerControl1.TimelineView.Scales[0].Enabled = true;
                form.SchedulerControl1.TimelineView.Scales[1].Enabled = false;
                form.Close();
            });
            UiThread.Run(() => RessourcenPlanungForm.GetRessourcenPlanungFormInstanceAndShow());
            form = UiThread.Open<RessourcenPlanungForm>();
            UiThread.Run(() =>
            {
                // Compared in scale order after the planning is opened a second time.
                Assert.Equal(new[] { true, false }, form.SchedulerControl1.TimelineView.Scales.Select(s => s.Enabled));
                UserInput.Click(form, "Tag");
                form.Close();
            });
            UiThread.NoDialog();
        }

        [Fact]
        public void UserConfigurationEditsTheProgramsUserConfiguration()
        {
            // Starts from 60, so 45 can only come from the edit.
            Core.Common.OIConfigUser.ContactSyncTimeIntervalMin = 60;
            UiThread.Post(() => FormConnector.GetInstance().ShowUserConfig());
            var form = UiThread.Open<UserConfigForm>();
            UiThread.Run(() =>
            {
                ((UserConfig)form.PropertyGridControl1.SelectedObject).ContactSyncTimeIntervalMin = 45;
                form.Close();
            });
            UiThread.NoDialog();
            // The main window saves the program's configuration later: it holds the edit.
            Assert.Equal(45, Core.Common.OIConfigUser.ContactSyncTimeIntervalMin);
            // The file at LocalUserConfigPath holds the edit too, not only the in-memory
            // configuration.
            Assert.Equal(45, UserConfig.Load(Core.Common.LocalUserConfigPath).ContactSyncTimeIntervalMin);
        }

        [Fact]
        public void UserPropertiesPreviewShowsAFieldForEachUserProperty()
        {
            // 017's preview of the user properties it defines.
            var userProperties = new dsUserProperties.UserPropertyDataTable();
            // One user property of text type, whose field is expected under the name
            // "UserProperty" followed by the property's Name.
            var userProperty = (dsUserProperties.UserPropertyRow)userProperties.NewRow();
            userProperty.Name = "UPKundennummer";
            userProperty.Caption = "Kundennummer";
            userProperty.Type = (int)Microsoft.Office.Interop.Outlook.OlUserPropertyType.olText;
            userProperties.Rows.Add(userProperty);
            UiThread.Run(() => new UserPropertiesForm(userProperties).Show());
            UiThread.NoDialog();
            // Find searches all child controls, and the field for the one property must be
            // visible.
            UiThread.Run(() => Assert.Contains(Application.OpenForms.OfType<UserPropertiesForm>().Single().Controls.Find("UserPropertyUPKundennummer", true), c => c.Visible));
        }
    }
}
