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
    // The screens live on one interface thread (UiThread), as in the program.
    [Collection("XpoDefault")]
    public partial class FormsDataScreensTests : IDisposable
    {
        private readonly string _dir = Path.Combine(Path.GetTempPath(), "elledex-forms-" + Guid.NewGuid().ToString("N"));
        private readonly RDOSession _session;

        public FormsDataScreensTests()
        {
            UiThread.Run(() => { });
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
        }

        private Config.OutlookConfig.OLFolderConfig Folder(rdoDefaultFolders kind, OlFolderSelectionForm.OlFolderType type)
        {
            var folder = _session.GetDefaultFolder(kind);
            return new Config.OutlookConfig.OLFolderConfig { EntryID = folder.EntryID, FolderPath = folder.FolderPath, StoreID = folder.StoreID, FolderType = (int)type };
        }

        public void Dispose()
        {
            UiThread.Run(() => { foreach (var form in Application.OpenForms.Cast<Form>().Where(f => f.GetType().Namespace == "Elledex.Forms").ToList()) form.Dispose(); });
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

        // The one window of the type that a call of the program opens (without a message box).
        private static T Shown<T>(Action show) where T : Form
        {
            UiThread.Run(show);
            UiThread.NoDialog();
            return UiThread.Run(() => Application.OpenForms.OfType<T>().Single());
        }

        [Fact]
        public void ContactOpenedEditedAndSavedBackToTheMailStore()
        {
            var stored = AddContact("Erika", "Mustermann", "Muster GmbH");
            var form = UiThread.Run(() => ContactFormController.ShowForm(stored.EntryID, (string)null));
            UiThread.NoDialog();
            Assert.NotNull(form);
            UiThread.Run(() =>
            {
                Assert.Equal("Muster GmbH", form.CompanyNameTextEdit.Text);
                form.CompanyNameTextEdit.EditValue = "Beispiel AG";
                Assert.Equal("Beispiel AG", form.ContactItem.CompanyName);
                Assert.Equal(Thinktecture.DataObjectModel.DataObjectStateType.Modified, form.ContactItem.State);
                Assert.True(form.SaveItem());
            });
            UiThread.NoDialog();

            var read = (RDOContactItem)RDOExtension.CreateRDOSession(true).GetMessageFromID(stored.EntryID);
            Assert.Equal("Beispiel AG", read.CompanyName);

            // An entry id that leads to no contact (deleted or moved) opens no window: the user is told.
            ContactForm missing = form;
            UiThread.Post(() => missing = ContactFormController.ShowForm(stored.EntryID + "0", (string)null));
            Assert.Contains("gelöscht oder verschoben", UiThread.Until(() => UiThread.CloseDialogs().FirstOrDefault()));
            // ShowForm returns once the box is closed (a call handed to the interface thread may run while the box is open).
            UiThread.Until(() => missing != form ? "returned" : null);
            Assert.Null(missing);
        }

        [Fact]
        public void ContactsViewListsTheIndexedContactsAndItsSearchFiltersThem()
        {
            AddContact("Erika", "Mustermann", "Muster GmbH");
            AddContact("Hans", "Beispiel", "Beispiel AG");
            var form = Shown<ViewsForm>(() => FormConnector.GetInstance().ShowContactsForm());
            UiThread.Run(() =>
            {
                Assert.Equal(ViewsForm.ViewType.Contacts, form.FormViewType);
                Assert.Equal(2, form.GridViewMain.DataRowCount);

                // The search box filters the list as the user types (its client is the main grid).
                form.GridViewMain.ApplyFindFilter("Muster");
                Assert.Equal(1, form.GridViewMain.DataRowCount);
                Assert.Equal("Mustermann", ((XPOContact)form.GridViewMain.GetRow(0)).LastName);
            });
        }

        [Fact]
        public void SerialLetterFromTheContactsViewOpensTheMailMergeWithItsContacts()
        {
            AddContact("Erika", "Mustermann", "Muster GmbH");
            AddContact("Hans", "Beispiel", "Beispiel AG");
            Directory.CreateDirectory(Core.Common.LocalTemplatesPath);
            File.WriteAllText(Path.Combine(Core.Common.LocalTemplatesPath, "Rundbrief.dotx"), "Sehr geehrte/r {DOCPROPERTY LastName}");
            var views = UiThread.Run(() => ViewsFormController.ShowViewsForm(ViewsForm.ViewType.Contacts));

            // The serial-letter menu offers the template; a click opens the mail merge for the selected contacts.
            var mailMerge = Shown<MailMergeForm>(() =>
            {
                views.GridViewMain.SelectAll();
                views.PopupMenuTemplatesMailMerge.ItemLinks.Single(l => l.Item.Caption == "Rundbrief").Item.PerformClick();
            });
            Assert.Equal(new[] { "Beispiel", "Mustermann" }, UiThread.Run(() => mailMerge.XpCollectionContacts.Cast<XPOContact>().Select(c => c.LastName).OrderBy(n => n).ToList()));
        }

        [Fact]
        public void MasterDataRowAddedAndSavedToTheMasterDataFile()
        {
            var form = Shown<MasterDataForm>(() => FormConnector.GetInstance().ShowMDB());

            // Tätigkeiten: a new row, its name entered, saved.
            UiThread.Run(() =>
            {
                form.btnWorkings.PerformClick();
                form.BarButtonItemNew.PerformClick();
                var view = (DevExpress.XtraGrid.Views.Grid.GridView)form.MasterDataGridControl.MainView;
                view.SetRowCellValue(view.FocusedRowHandle, "Name", "Beratung");
                form.BarButtonItemSave.PerformClick();
            });
            UiThread.NoDialog();

            Assert.Contains("Beratung", MasterData.LoadMasterData(Core.Common.OIConfig.MasterDataPath).Workings.Select(w => w.Name));
            // The window closes as the user closes it (not saving again), so FormConnector opens a new one next time.
            UiThread.Post(() => form.Close());
            UiThread.Answer(DialogResult.No);
        }

        [Fact]
        public void BulkChangeOfTheFilteredContactsSetsTheirIndex()
        {
            AddContact("Erika", "Mustermann", "Muster GmbH");
            AddContact("Hans", "Beispiel", "Beispiel AG");
            var views = UiThread.Run(() => ViewsFormController.ShowViewsForm(ViewsForm.ViewType.Contacts));
            var closed = false;
            UiThread.Post(() =>
            {
                views.GridViewMain.ApplyFindFilter("Muster");
                views.BarButtonItemChangeFilteredContacts.PerformClick();
                closed = true;
            });

            // In the change dialog: index 1 "Projekt A", start (its question is answered).
            var changer = UiThread.Open<ItemChangerForm>();
            UiThread.Post(() =>
            {
                changer.GridLookUpEditIndex1VorbContact.EditValue = "Projekt A";
                changer.BarButtonItemStart.PerformClick();
            });
            UiThread.Answer(DialogResult.Yes);
            UiThread.Until(() => closed ? "" : null);

            string Index1(string filter) => UiThread.Run(() =>
            {
                views.GridViewMain.ApplyFindFilter(filter);
                return Elledex.Core.OutlookHelper.OutlookController.GetContactItemFromOlContact(((XPOContact)views.GridViewMain.GetRow(0)).EntryID, null).Index.Index1;
            });
            Assert.Equal("Projekt A", Index1("Muster"));
            Assert.Null(Index1("Beispiel"));
        }

        // The mail merge of two contacts with e-mail addresses, opened from the contacts view and started.
        // With inDialog, what the user does in the file creation dialog ("Vorgangsdaten") that the run opens.
        private MailMergeForm RunMailMerge(Action<FileCreationForm> inDialog = null)
        {
            AddContact("Erika", "Mustermann", "Muster GmbH", "erika@example.org");
            AddContact("Hans", "Beispiel", "Beispiel AG", "hans@example.org");
            var views = UiThread.Run(() => ViewsFormController.ShowViewsForm(ViewsForm.ViewType.Contacts));
            var mailMerge = Shown<MailMergeForm>(() =>
            {
                views.GridViewMain.SelectAll();
                views.BarButtonItemStartMailMerge.PerformClick();
            });
            UiThread.Post(() =>
            {
                mailMerge.SubjectMRUEdit.Text = "Einladung";
                mailMerge.BarButtonItemStartMailMerge.PerformClick();
            });
            if (inDialog != null)
            {
                var dialog = UiThread.Open<FileCreationForm>();
                UiThread.Run(() => inDialog(dialog));
            }
            var sent = _session.GetDefaultFolder(rdoDefaultFolders.olFolderDeletedItems);
            UiThread.Until(() => sent.Items.Count < 2 ? null : "");
            UiThread.NoDialog();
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
            var mailMerge = RunMailMerge(fileCreation =>
            {
                fileCreation.Index1GridLookUpEdit.EditValue = "Herbst";
                fileCreation.SimpleButtonOK.PerformClick();
            });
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

            var form = Shown<AppointmentViewsForm>(() => FormConnector.GetInstance().ShowAppointmentsForm());
            UiThread.Until(() => form.GridViewTermine.RowCount == 0 ? null : "");
            UiThread.Run(() =>
            {
                Assert.True(1 == form.GridViewTermine.RowCount, "listed " + form.GridViewTermine.RowCount + " of the table's " + Core.Common.TblAppointments.Rows.Count);
                Assert.Equal("Beratung Muster GmbH", form.GridViewTermine.GetRowCellValue(0, "Subject"));
            });
            UiThread.NoDialog();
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

            var form = Shown<ViewsForm>(() => FormConnector.GetInstance().ShowActivitiesForm());
            UiThread.Until(() => form.GridViewMain.RowCount == 0 ? null : "");
            UiThread.Run(() =>
            {
                Assert.Equal(ViewsForm.ViewType.Tasks, form.FormViewType);
                Assert.Equal("Angebot Muster GmbH", ((XPOActivity)form.GridViewMain.GetRow(0)).Subject);
            });
            UiThread.NoDialog();
        }
    }
}
