using System;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Elledex.Core;
using Elledex.Core.Configuration;
using Elledex.Core.Items;
using Elledex.Forms;
using Redemption;
using Xunit;

namespace Elledex.Tests
{
    // 011's data screens as the programs open them (FormConnector or the screen's controller), on a mail
    // store (MAILSTORE_PATH), a configuration, master data and an SQLite index in a temp folder, under Xvfb.
    // With 009's tests, which share the process state (configuration, mail store, index); the windows run
    // while no other test class runs.
    [CollectionDefinition("Core", DisableParallelization = true)]
    public class CoreCollection { }

    [Collection("Core")]
    public class FormsDataScreensTests : IDisposable
    {
        private readonly string _dir = Path.Combine(Path.GetTempPath(), "elledex-forms-" + Guid.NewGuid().ToString("N"));
        private readonly RDOSession _session;

        public FormsDataScreensTests()
        {
            Directory.CreateDirectory(_dir);
            Environment.SetEnvironmentVariable("MAILSTORE_PATH", Path.Combine(_dir, "store"));
            Core.Common.OIConfig = Config.Load(Path.Combine(_dir, "Outlook Elledex Config.xml"));
            Core.Common.OIConfig.SQLConnectionString = "XpoProvider=SQLite;Data Source=" + Path.Combine(_dir, "index.db");
            // As 017's install wizard writes a configuration: eight address fields, four user fields.
            for (int i = 1; i <= 8; i++) Core.Common.OIConfig.AdrFeld.AdrFeldBez.Add(new Config.AdrFeldBezAndUser.AdrFeldConfig { Index = i, Name = "" });
            for (int i = 1; i <= 4; i++) Core.Common.OIConfig.AdrFeld.AdrUser.Add(new Config.AdrFeldBezAndUser.AdrFeldConfig { Index = i, Name = "" });
            // The working folders, as the configuration editor sets them: the profile's contacts, tasks and calendar.
            _session = RDOExtension.CreateRDOSession(true);
            Core.Common.OIConfig.Outlook.Adresse = Folder(rdoDefaultFolders.olFolderContacts, OlFolderSelectionForm.OlFolderType.Contact);
            Core.Common.OIConfig.Outlook.Vorgang = Folder(rdoDefaultFolders.olFolderTasks, OlFolderSelectionForm.OlFolderType.Task);
            Core.Common.OIConfig.Outlook.Termin = Folder(rdoDefaultFolders.olFolderCalendar, OlFolderSelectionForm.OlFolderType.Appointment);
            // As the program starts: master data with the user, the trial's licence, the index.
            var masterData = new MasterData();
            masterData.Users.Add(new MasterData.User { Name = Core.Common.Benutzer });
            Core.Common.OIConfig.MasterDataPath = Path.Combine(_dir, "MasterData.xml");
            masterData.Save(Core.Common.OIConfig.MasterDataPath);
            Core.Common.SetPublicPathMembers();
            Initializations.ReadMDB();
            Initializations.LoadOIConfigUser();
            Assert.True(LicenceInfo.GetLicenceInfo().Check(false));
            Indexer.InitDataLayer();
            // The context manager is set up once, when 008's main window's handle is made. The tests' windows
            // live on changing threads (and Mono's window contexts all post to the first one), so it gets a
            // context that runs its work at once on a worker; the screens' controls pass it to their thread.
            typeof(SynchronizationContextManager).GetField("manager", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Static).SetValue(null, null);
            System.Threading.SynchronizationContext.SetSynchronizationContext(new System.Threading.SynchronizationContext());
            SynchronizationContextManager.Initialize();
            DismissDialogs();
        }

        // Message boxes the screens raise while a test runs: their text is kept and the box closed, so no
        // modal dialog blocks the test.
        private readonly System.Collections.Generic.List<string> _messages = new System.Collections.Generic.List<string>();
        private Timer _dismisser;
        // What the user does in a dialog of this type once it shows (run once, after the tick).
        private readonly System.Collections.Generic.Dictionary<Type, Action<Form>> _inDialog = new System.Collections.Generic.Dictionary<Type, Action<Form>>();

        private void DismissDialogs()
        {
            _dismisser = new Timer { Interval = 200 };
            _dismisser.Tick += (s, e) =>
            {
                foreach (var box in Application.OpenForms.Cast<Form>().Where(f => f.Modal && f.GetType().Name == "MessageBoxForm").ToList())
                {
                    _messages.Add(box.GetType().GetField("msgbox_text", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance)?.GetValue(box) as string ?? box.Text);
                    box.Close();
                }
                foreach (var dialog in Application.OpenForms.Cast<Form>().Where(f => f.Visible && _inDialog.ContainsKey(f.GetType())).ToList())
                {
                    var action = _inDialog[dialog.GetType()];
                    _inDialog.Remove(dialog.GetType());
                    dialog.BeginInvoke(action, dialog);
                }
            };
            _dismisser.Start();
        }

        private Config.OutlookConfig.OLFolderConfig Folder(rdoDefaultFolders kind, OlFolderSelectionForm.OlFolderType type)
        {
            var folder = _session.GetDefaultFolder(kind);
            return new Config.OutlookConfig.OLFolderConfig { EntryID = folder.EntryID, FolderPath = folder.FolderPath, StoreID = folder.StoreID, FolderType = (int)type };
        }

        public void Dispose()
        {
            // The master data window closes as the user closes it, so FormConnector opens a new one next time.
            foreach (var form in Application.OpenForms.OfType<MasterDataForm>().ToList()) form.Close();
            _dismisser?.Dispose();
            foreach (var form in Application.OpenForms.Cast<Form>().Where(f => f.GetType().Namespace == "Elledex.Forms").ToList()) form.Dispose();
            // A bulk change ends in an index run and the appointments' refresh after it: both end before the
            // next test's store takes over.
            for (int i = 0; i < 300 && (Indexer.IsRunning || Core.Common.flagAppointmentsTableIsFilling); i++) System.Threading.Thread.Sleep(100);
            Environment.SetEnvironmentVariable("MAILSTORE_PATH", null);
            Core.Common.MDB = null;
            try { Directory.Delete(_dir, true); } catch (IOException) { }
        }

        // A contact saved as the program saves one: into the mail store's contacts folder and the index.
        private ContactItem AddContact(string first, string last, string company, string email = null)
        {
            var contact = new ContactItem { FolderPath = Core.Common.OIConfig.Outlook.Adresse.FolderPath };
            contact.BeginEdit();
            contact.FirstName = first;
            contact.LastName = last;
            contact.CompanyName = company;
            contact.Email1Address = email;
            Elledex.Core.OutlookHelper.OutlookController.SaveContactItem(contact);
            return contact;
        }

        [Fact]
        public void ContactOpenedEditedAndSavedBackToTheMailStore()
        {
            var stored = AddContact("Erika", "Mustermann", "Muster GmbH");
            var form = ContactFormController.ShowForm(stored.EntryID, (string)null);
            Application.DoEvents();
            Assert.True(_messages.Count == 0, string.Join("\n", _messages));
            Assert.NotNull(form);
            Assert.Equal("Muster GmbH", form.CompanyNameTextEdit.Text);

            form.CompanyNameTextEdit.EditValue = "Beispiel AG";
            Assert.Equal("Beispiel AG", form.ContactItem.CompanyName);
            Assert.Equal(Thinktecture.DataObjectModel.DataObjectStateType.Modified, form.ContactItem.State);
            Assert.True(form.SaveItem());
            Assert.True(_messages.Count == 0, string.Join("\n", _messages));

            var read = (RDOContactItem)RDOExtension.CreateRDOSession(true).GetMessageFromID(stored.EntryID);
            Assert.Equal("Beispiel AG", read.CompanyName);

            // An entry id that leads to no contact (deleted or moved) opens no window: the user is told.
            Assert.Null(ContactFormController.ShowForm(stored.EntryID + "0", (string)null));
            Assert.Contains(_messages, m => m.Contains("gelöscht oder verschoben"));
        }
    

        [Fact]
        public void ContactsViewListsTheIndexedContactsAndItsSearchFiltersThem()
        {
            AddContact("Erika", "Mustermann", "Muster GmbH");
            AddContact("Hans", "Beispiel", "Beispiel AG");
            FormConnector.GetInstance().ShowContactsForm();
            Application.DoEvents();
            Assert.True(_messages.Count == 0, string.Join("\n", _messages));
            var form = Application.OpenForms.OfType<ViewsForm>().Single();
            Assert.Equal(ViewsForm.ViewType.Contacts, form.FormViewType);
            Assert.Equal(2, form.GridViewMain.DataRowCount);

            // The search box filters the list as the user types (its client is the main grid).
            form.GridViewMain.ApplyFindFilter("Muster");
            Assert.Equal(1, form.GridViewMain.DataRowCount);
            Assert.Equal("Mustermann", ((XPOContact)form.GridViewMain.GetRow(0)).LastName);
        }

        [Fact]
        public void SerialLetterFromTheContactsViewOpensTheMailMergeWithItsContacts()
        {
            AddContact("Erika", "Mustermann", "Muster GmbH");
            AddContact("Hans", "Beispiel", "Beispiel AG");
            Directory.CreateDirectory(Core.Common.LocalTemplatesPath);
            File.WriteAllText(Path.Combine(Core.Common.LocalTemplatesPath, "Rundbrief.dotx"), "Sehr geehrte/r {DOCPROPERTY LastName}");
            var views = ViewsFormController.ShowViewsForm(ViewsForm.ViewType.Contacts);
            Application.DoEvents();

            // The serial-letter menu offers the template; a click opens the mail merge for the selected contacts.
            views.GridViewMain.SelectAll();
            views.PopupMenuTemplatesMailMerge.ItemLinks.Single(l => l.Item.Caption == "Rundbrief").Item.PerformClick();
            Application.DoEvents();
            Assert.True(_messages.Count == 0, string.Join("\n", _messages));
            var mailMerge = Application.OpenForms.OfType<MailMergeForm>().Single();
            Assert.Equal(new[] { "Beispiel", "Mustermann" }, mailMerge.XpCollectionContacts.Cast<XPOContact>().Select(c => c.LastName).OrderBy(n => n));
        }

        [Fact]
        public void MasterDataRowAddedAndSavedToTheMasterDataFile()
        {
            FormConnector.GetInstance().ShowMDB();
            Application.DoEvents();
            Assert.True(_messages.Count == 0, string.Join("\n", _messages));
            var form = Application.OpenForms.OfType<MasterDataForm>().Single();

            // Tätigkeiten: a new row, its name entered, saved.
            form.btnWorkings.PerformClick();
            form.BarButtonItemNew.PerformClick();
            var view = (DevExpress.XtraGrid.Views.Grid.GridView)form.MasterDataGridControl.MainView;
            view.SetRowCellValue(view.FocusedRowHandle, "Name", "Beratung");
            form.BarButtonItemSave.PerformClick();
            Assert.True(_messages.Count == 0, string.Join("\n", _messages));

            Assert.Contains("Beratung", MasterData.LoadMasterData(Core.Common.OIConfig.MasterDataPath).Workings.Select(w => w.Name));
        }

        [Fact]
        public void BulkChangeOfTheFilteredContactsSetsTheirIndex()
        {
            AddContact("Erika", "Mustermann", "Muster GmbH");
            AddContact("Hans", "Beispiel", "Beispiel AG");
            var views = ViewsFormController.ShowViewsForm(ViewsForm.ViewType.Contacts);
            Application.DoEvents();
            views.GridViewMain.ApplyFindFilter("Muster");

            // In the change dialog: index 1 "Projekt A", start (its question is answered).
            _inDialog[typeof(ItemChangerForm)] = dialog =>
            {
                var changer = (ItemChangerForm)dialog;
                changer.GridLookUpEditIndex1VorbContact.EditValue = "Projekt A";
                changer.BarButtonItemStart.PerformClick();
            };
            views.BarButtonItemChangeFilteredContacts.PerformClick();

            var indexed = Elledex.Core.OutlookHelper.OutlookController.GetContactItemFromOlContact(
                ((XPOContact)views.GridViewMain.GetRow(0)).EntryID, null);
            Assert.Equal("Projekt A", indexed.Index.Index1);
            views.GridViewMain.ApplyFindFilter("Beispiel");
            Assert.Null(Elledex.Core.OutlookHelper.OutlookController.GetContactItemFromOlContact(
                ((XPOContact)views.GridViewMain.GetRow(0)).EntryID, null).Index.Index1);
        }

        // The mail merge of two contacts with e-mail addresses, opened from the contacts view and started.
        private MailMergeForm RunMailMerge()
        {
            AddContact("Erika", "Mustermann", "Muster GmbH", "erika@example.org");
            AddContact("Hans", "Beispiel", "Beispiel AG", "hans@example.org");
            var views = ViewsFormController.ShowViewsForm(ViewsForm.ViewType.Contacts);
            Application.DoEvents();
            views.GridViewMain.SelectAll();
            views.BarButtonItemStartMailMerge.PerformClick();
            Application.DoEvents();
            var mailMerge = Application.OpenForms.OfType<MailMergeForm>().Single();
            mailMerge.SubjectMRUEdit.Text = "Einladung";
            mailMerge.BarButtonItemStartMailMerge.PerformClick();
            var sent = _session.GetDefaultFolder(rdoDefaultFolders.olFolderDeletedItems);
            for (int i = 0; i < 100 && sent.Items.Count < 2; i++) { Application.DoEvents(); System.Threading.Thread.Sleep(100); }
            Assert.True(_messages.Count == 0, string.Join("\n", _messages));
            return mailMerge;
        }

        [Fact]
        public void MailMergeRunSendsTheLetterToEachContact()
        {
            RunMailMerge();
            var mails = _session.GetDefaultFolder(rdoDefaultFolders.olFolderDeletedItems).Items.Cast<RDOMail>().ToList();
            Assert.Equal(new[] { "erika@example.org", "hans@example.org" }, mails.Select(m => m.Recipients[1].Address).OrderBy(a => a));
            Assert.All(mails, m => Assert.Equal("Einladung", m.Subject));
        }

        [Fact]
        public void MailMergeAsksTheActivitysDocumentIndexInTheFileCreationDialog()
        {
            // An index that makes the document path must be given: the dialog asks it before the run.
            Core.Common.OIConfig.Documents.Index[0].Name = "Projekt";
            Core.Common.OIConfig.Documents.Index[0].IsDocPath = true;
            _inDialog[typeof(FileCreationForm)] = dialog =>
            {
                var fileCreation = (FileCreationForm)dialog;
                fileCreation.Index1GridLookUpEdit.EditValue = "Herbst";
                fileCreation.SimpleButtonOK.PerformClick();
            };
            var mailMerge = RunMailMerge();
            Assert.Equal("Herbst", mailMerge.mailMergeSendOptions.Activity.Index.Index1);
        }

        [Fact]
        public void AppointmentsViewListsTheCalendarsAppointments()
        {
            var appointment = (RDOAppointmentItem)_session.GetDefaultFolder(rdoDefaultFolders.olFolderCalendar).Items.Add("IPM.Appointment");
            appointment.Subject = "Beratung Muster GmbH";
            appointment.Start = DateTime.Today.AddHours(10);
            appointment.End = DateTime.Today.AddHours(11);
            appointment.Save();
            // As after the program's start, the appointments table is filled (on a task) before the view opens.
            Core.Common.LoadTblAppointments();
            for (int i = 0; i < 200 && (Core.Common.flagAppointmentsTableIsFilling || Core.Common.TblAppointments.Rows.Count == 0); i++) System.Threading.Thread.Sleep(100);

            FormConnector.GetInstance().ShowAppointmentsForm();
            var form = Application.OpenForms.OfType<AppointmentViewsForm>().Single();
            for (int i = 0; i < 200 && form.GridViewTermine.RowCount == 0; i++) { Application.DoEvents(); System.Threading.Thread.Sleep(100); }
            Assert.True(_messages.Count == 0, string.Join("\n", _messages));
            Assert.True(1 == form.GridViewTermine.RowCount, "listed " + form.GridViewTermine.RowCount + " of the table's " + Core.Common.TblAppointments.Rows.Count);
            Assert.Equal("Beratung Muster GmbH", form.GridViewTermine.GetRowCellValue(0, "Subject"));
        }

        [Fact]
        public void TasksViewListsTheIndexedActivities()
        {
            // A task in the tasks folder, taken into the index as the add-in reports a changed item.
            var task = (RDOTaskItem)_session.GetDefaultFolder(rdoDefaultFolders.olFolderTasks).Items.Add("IPM.Task");
            task.Subject = "Angebot Muster GmbH";
            task.Save();
            Indexer.AddItemToRefresh(task.EntryID);
            for (int i = 0; i < 40 && new DevExpress.Xpo.XPQuery<XPOActivity>(new DevExpress.Xpo.UnitOfWork()).All(a => a.EntryID != task.EntryID); i++)
                System.Threading.Thread.Sleep(500);

            FormConnector.GetInstance().ShowActivitiesForm();
            var form = Application.OpenForms.OfType<ViewsForm>().Single();
            for (int i = 0; i < 50 && form.GridViewMain.RowCount == 0; i++) { Application.DoEvents(); System.Threading.Thread.Sleep(100); }
            Assert.True(_messages.Count == 0, string.Join("\n", _messages));
            Assert.Equal(ViewsForm.ViewType.Tasks, form.FormViewType);
            Assert.Equal("Angebot Muster GmbH", ((XPOActivity)form.GridViewMain.GetRow(0)).Subject);
        }
    }
}
