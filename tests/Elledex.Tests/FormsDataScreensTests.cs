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
            // As the program starts: master data with the user, the trial's licence, the index.
            var masterData = new MasterData();
            masterData.Users.Add(new MasterData.User { Name = Core.Common.Benutzer });
            Core.Common.OIConfig.MasterDataPath = Path.Combine(_dir, "MasterData.xml");
            masterData.Save(Core.Common.OIConfig.MasterDataPath);
            Initializations.ReadMDB();
            Initializations.LoadOIConfigUser();
            Assert.True(LicenceInfo.GetLicenceInfo().Check(false));
            Indexer.InitDataLayer();
            _session = RDOExtension.CreateRDOSession(true);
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

        public void Dispose()
        {
            _dismisser?.Dispose();
            foreach (var form in Application.OpenForms.Cast<Form>().ToList()) form.Dispose();
            Environment.SetEnvironmentVariable("MAILSTORE_PATH", null);
            Core.Common.MDB = null;
            try { Directory.Delete(_dir, true); } catch (IOException) { }
        }

        private RDOContactItem AddContact(string first, string last, string company)
        {
            var contact = (RDOContactItem)_session.GetDefaultFolder(rdoDefaultFolders.olFolderContacts).Items.Add("IPM.Contact");
            contact.FirstName = first;
            contact.LastName = last;
            contact.CompanyName = company;
            contact.Save();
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
    }
}
