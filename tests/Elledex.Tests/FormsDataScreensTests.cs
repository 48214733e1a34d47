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
            Initializations.ReadMDB();
            Initializations.LoadOIConfigUser();
            Assert.True(LicenceInfo.GetLicenceInfo().Check(false));
            Indexer.InitDataLayer();
            DismissDialogs();
        }

        // Message boxes the screens raise while a test runs: their text is kept and the box closed, so no
        // modal dialog blocks the test.
        private readonly System.Collections.Generic.List<string> _messages = new System.Collections.Generic.List<string>();
        private Timer _dismisser;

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
            _dismisser?.Dispose();
            foreach (var form in Application.OpenForms.Cast<Form>().ToList()) form.Dispose();
            Environment.SetEnvironmentVariable("MAILSTORE_PATH", null);
            Core.Common.MDB = null;
            try { Directory.Delete(_dir, true); } catch (IOException) { }
        }

        // A contact saved as the program saves one: into the mail store's contacts folder and the index.
        private ContactItem AddContact(string first, string last, string company)
        {
            var contact = new ContactItem { FolderPath = Core.Common.OIConfig.Outlook.Adresse.FolderPath };
            contact.BeginEdit();
            contact.FirstName = first;
            contact.LastName = last;
            contact.CompanyName = company;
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
    }
}
