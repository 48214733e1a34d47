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
    public class FormsToolScreensTests : IDisposable
    {
        private readonly string _dir = Path.Combine(Path.GetTempPath(), "elledex-tools-" + Guid.NewGuid().ToString("N"));
        private readonly RDOSession _session;

        public FormsToolScreensTests()
        {
            UiThread.Run(() => { });
            Directory.CreateDirectory(_dir);
            Environment.SetEnvironmentVariable("MAILSTORE_PATH", Path.Combine(_dir, "store"));
            XpoDefault.DataLayer = new SimpleDataLayer(new DevExpress.Xpo.DB.InMemoryDataStore());
            XpoDefault.Session = null;
            Core.Common.OIConfig = Config.Load(Path.Combine(_dir, "Outlook Elledex Config.xml"));
            Core.Common.MDB = MasterData.LoadMasterData(Path.Combine(_dir, "MasterData.xml"));
            Core.Common.OIConfigUser = UserConfig.Load(Path.Combine(_dir, "UserConfig.xml"));
            _session = RDOExtension.CreateRDOSession(true);
            var tasks = _session.GetDefaultFolder(rdoDefaultFolders.olFolderTasks);
            Core.Common.OIConfig.Outlook.Vorgang = new OLFolderConfig { FolderPath = tasks.FolderPath, EntryID = tasks.EntryID, StoreID = tasks.StoreID, FolderType = 3 };
        }

        public void Dispose()
        {
            UiThread.Run(() => { foreach (var form in Application.OpenForms.Cast<Form>().ToList()) form.Dispose(); });
            Environment.SetEnvironmentVariable("MAILSTORE_PATH", null);
            XpoDefault.DataLayer = null;
            Directory.Delete(_dir, true);
        }

        private static T Open<T>() where T : Form =>
            UiThread.Until(() => Application.OpenForms.OfType<T>().FirstOrDefault());

        [Fact]
        public void NewActivityIsEditedAndSavedToTheMailStore()
        {
            FormConnector.GetInstance().ShowNewActivityForm(Core.Common.OIConfig.Outlook.Vorgang);
            var form = Open<ActivityForm>();
            UiThread.Run(() =>
            {
                form.SubjectTextEdit.EditValue = "Angebot Muster GmbH";
                form.BarButtonItemSave.PerformClick();
            });
            UiThread.NoDialog();

            var task = (RDOTaskItem)_session.GetMessageFromID(form.EntryID);
            Assert.Equal("Angebot Muster GmbH", task.Subject);

            // Opened again by its entry ID (as 008's command line and the add-in do), edited and saved.
            UiThread.Run(() => form.Dispose());
            FormConnector.GetInstance().ShowActivityForm(task.EntryID, null);
            form = Open<ActivityForm>();
            UiThread.Run(() =>
            {
                Assert.Equal("Angebot Muster GmbH", form.SubjectTextEdit.Text);
                form.CompleteCheckEdit.Checked = true;
                form.BarButtonItemSaveAndClose.PerformClick();
            });
            UiThread.NoDialog();
            Assert.True(((RDOTaskItem)RDOExtension.CreateRDOSession(true).GetMessageFromID(task.EntryID)).Complete);
        }

        /// <summary>An appointment in the configured calendar, loaded as 008 loads them at its start.</summary>
        private RDOAppointmentItem LoadedAppointment()
        {
            var calendar = _session.GetDefaultFolder(rdoDefaultFolders.olFolderCalendar);
            Core.Common.OIConfig.Outlook.Termin = new OLFolderConfig { FolderPath = calendar.FolderPath, EntryID = calendar.EntryID, StoreID = calendar.StoreID, FolderType = 1 };
            var appointment = (RDOAppointmentItem)calendar.Items.Add("IPM.Appointment");
            appointment.Subject = "Montage Muster GmbH";
            appointment.Start = DateTime.Today.AddHours(9);
            appointment.End = DateTime.Today.AddHours(11);
            appointment.Save();
            Core.Common.LoadTblAppointments(false);
            UiThread.Until(() => Core.Common.TblAppointments.FirstOrDefault(r => r.EntryID == appointment.EntryID));
            return appointment;
        }

        [Fact]
        public void TimeRecordedInThePreviewIsSavedToTheAppointment()
        {
            var appointment = LoadedAppointment();
            var preview = UiThread.Run(() =>
            {
                var control = new PreviewControl();
                new Form { Controls = { control } }.Show();
                control.LoadFromAppointment(appointment.EntryID);
                return control;
            });
            UiThread.Run(() =>
            {
                Assert.Equal("Montage Muster GmbH", preview.TextEditAppointmentSubject.Text);
                preview.TimerControl1.TerminTextMemoEdit.EditValue = "Gerüst aufgebaut";
                preview.TimerControl1.TerminTextMemoEdit.DataBindings[0].WriteValue();
                ((DevExpress.XtraEditors.SimpleButton)typeof(PreviewControl).GetField("_SimpleButtonSaveAppointment", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance).GetValue(preview)).PerformClick();
            });
            UiThread.NoDialog();
            var saved = (RDOAppointmentItem)RDOExtension.CreateRDOSession(true).GetMessageFromID(appointment.EntryID);
            Assert.Equal("Gerüst aufgebaut", ((IRDOUserProperties)saved.UserProperties).Find("TerminText")?.Value);
        }

        [Fact]
        public void DictationIsRecordedToAWaveFile()
        {
            // The stand-in microphone (stubs/NAudio) plays a tone from a WAV file.
            var tone = Path.Combine(_dir, "tone.wav");
            NAudio.Wave.WaveFileWriter.CreateWaveFile16(tone, new NAudio.Wave.SampleProviders.SignalGenerator(44100, 1) { Frequency = 440, Gain = 0.5 }.Take(TimeSpan.FromSeconds(3)));
            Environment.SetEnvironmentVariable("NAUDIO_CAPTURE_DEVICES", "Mikrofon=" + tone);
            string recorded = null;
            var form = UiThread.Run(() =>
            {
                var recorder = new ElledexRecorderForm();
                recorder.RecordFinished += (s, e) => recorded = e.FilePath;
                recorder.Show();
                return recorder;
            });
            UiThread.Run(() => form.BarButtonItemChangeRecStatus.PerformClick());
            Thread.Sleep(1500);
            UiThread.Post(() => form.BarButtonItemSaveAndClose.PerformClick());
            UiThread.Answer(DialogResult.Yes);

            UiThread.Until(() => recorded);
            Environment.SetEnvironmentVariable("NAUDIO_CAPTURE_DEVICES", null);
            using (var wav = new NAudio.Wave.WaveFileReader(recorded))
                Assert.True(wav.TotalTime > TimeSpan.FromSeconds(0.5), wav.TotalTime.ToString());
        }

        [Fact]
        public void ResourcePlanningShowsTheCalendarsAppointments()
        {
            LoadedAppointment();
            UiThread.Run(() => RessourcenPlanungForm.GetRessourcenPlanungFormInstanceAndShow());
            var form = Open<RessourcenPlanungForm>();
            var shown = UiThread.Until(() => form.SchedulerDataStorage1.Appointments.Items.FirstOrDefault(a => a.Subject == "Montage Muster GmbH"));
            Assert.Equal(DateTime.Today.AddHours(9), shown.Start);
            UiThread.NoDialog();
        }

        [Fact]
        public void ToolScreensOpenFromTheirCallers()
        {
            // 008's ribbon: the resource planning and the multi-document screen.
            UiThread.Run(() => RessourcenPlanungForm.GetRessourcenPlanungFormInstanceAndShow());
            Open<RessourcenPlanungForm>();
            UiThread.Run(() => new MultiDocForm().Show());
            Open<MultiDocForm>();
            UiThread.NoDialog();
            var failed = new System.Collections.Generic.List<string>();
            foreach (var (name, create) in new (string, Func<Control>)[]
            {
                ("HistoryForm", () => new HistoryForm()),
                ("UserPropertiesForm", () => new UserPropertiesForm(new dsUserProperties.UserPropertyDataTable())),
                ("SharepointPermissonForm", () => new SharepointPermissonForm()),
                ("ElledexRecorderForm", () => new ElledexRecorderForm()),
                ("TimerForm", () => new TimerForm()),
                ("ReportDesignerForm", () => new ReportDesignerForm()),
                ("UserConfigForm", () => new UserConfigForm()),
                ("ActivityLockedForm", () => new ActivityLockedForm()),
                ("PreviewControl", () => new PreviewControl()),
                ("ContactLinkControl", () => new ContactLinkControl()),
                ("TaskViewControl", () => new TaskViewControl()),
            })
            {
                try
                {
                    UiThread.Run(() =>
                    {
                        var control = create();
                        var form = control as Form ?? new Form { Controls = { control } };
                        form.Show();
                    });
                    UiThread.NoDialog();
                }
                catch (Exception ex) { failed.Add(name + ": " + ex); }
            }
            Assert.True(failed.Count == 0, string.Join("\n", failed));
        }
    }

    /// <summary>The interface thread of the screens under test: a message loop that tests hand work to.</summary>
    internal static class UiThread
    {
        private static readonly Control marshal;

        static UiThread()
        {
            Control control = null;
            var ready = new ManualResetEventSlim();
            var thread = new Thread(() =>
            {
                control = new Control();
                control.CreateControl();
                SynchronizationContext.SetSynchronizationContext(new WindowsFormsSynchronizationContext());
                SynchronizationContextManager.Initialize();
                Application.ThreadException += (s, e) => Errors.Add(e.Exception.ToString() + "\n" + e.Exception.StackTrace);
                ready.Set();
                Application.Run();
            }) { IsBackground = true };
            thread.SetApartmentState(ApartmentState.STA);
            thread.Start();
            ready.Wait();
            marshal = control;
        }

        /// <summary>Runs on the interface thread; a call still blocked after 30 s (a dialog waiting) fails with the dialogs' texts.</summary>
        public static T Run<T>(Func<T> func)
        {
            var call = marshal.BeginInvoke(func);
            if (!call.AsyncWaitHandle.WaitOne(TimeSpan.FromSeconds(30)))
                throw new TimeoutException("blocked; dialogs: " + string.Join(" | ", CloseDialogs()));
            return (T)marshal.EndInvoke(call);
        }

        public static void Run(Action action) => Run(() => { action(); return 0; });

        /// <summary>Hands work to the interface thread without waiting (it may open a dialog).</summary>
        public static void Post(Action action) => marshal.BeginInvoke(action);

        /// <summary>Waits for a message box (a question to the user) and answers it.</summary>
        public static void Answer(DialogResult answer) =>
            Until(() => (Form)Application.OpenForms.Cast<Form>().FirstOrDefault(f => f.GetType().Name == "MessageBoxForm")).Invoke((Action)(() =>
                Application.OpenForms.Cast<Form>().First(f => f.GetType().Name == "MessageBoxForm").DialogResult = answer));

        /// <summary>Waits until the interface thread gives a value (a form opened, an item saved).</summary>
        public static T Until<T>(Func<T> func, int seconds = 20) where T : class
        {
            for (var end = DateTime.Now.AddSeconds(seconds); DateTime.Now < end; Thread.Sleep(100))
            {
                var value = Run(func);
                if (value != null) return value;
            }
            throw new TimeoutException(typeof(T).Name + " did not come; open: " + string.Join(", ", Run(() => Application.OpenForms.Cast<Form>().Select(f => f.GetType().Name + " '" + f.Text + "'").ToList())) + "; dialogs: " + string.Join(" | ", CloseDialogs()));
        }

        /// <summary>Fails when a message box (an error shown to the user) is open.</summary>
        public static void NoDialog()
        {
            var errors = CloseDialogs().Concat(Errors).ToList();
            Errors.Clear();
            Assert.True(errors.Count == 0, string.Join("\n", errors));
        }

        /// <summary>Errors no handler caught on the interface thread (the program's would show them).</summary>
        public static readonly System.Collections.Generic.List<string> Errors = new System.Collections.Generic.List<string>();

        /// <summary>Closes the open message boxes and gives their titles and texts.</summary>
        public static System.Collections.Generic.List<string> CloseDialogs() => (System.Collections.Generic.List<string>)marshal.Invoke((Func<object>)(() =>
        {
            var boxes = Application.OpenForms.Cast<Form>().Where(f => f.GetType().Name == "MessageBoxForm").ToList();
            var texts = boxes.Select(f => f.Text + ": " + f.GetType().GetField("msgbox_text", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance)?.GetValue(f)).ToList();
            boxes.ForEach(f => f.Close());
            return texts;
        }));
    }
}
