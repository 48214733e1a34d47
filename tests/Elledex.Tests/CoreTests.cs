/*
 * Runs 009's jobs the way the programs run them, as xUnit tests on a mail store and files in a
 * fresh temporary folder. xUnit makes a new instance for each test, so the constructor and Dispose
 * wrap every test with their own folder, store path and config. The tests read and change static
 * state: Core.Common's OIConfig, MDB and LocalWorkingPath, and the MAILSTORE_PATH environment
 * variable. A test that changes such a value either sets it again itself or puts it back, and the
 * collection attribute stops these tests from running in parallel with others in the same
 * collection. Indexing, auto import and the updater work in the background, so those tests poll
 * with a deadline.
 */
using System;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Elledex.Core;
using Elledex.Core.Configuration;
using Elledex.Core.Items;
using Elledex.Helpers;
using Redemption;
using Xunit;

namespace Elledex.Tests
{
    // 009's jobs as the programs run them, on a mail store (MAILSTORE_PATH) and files in a temp folder.
    [Collection("XpoDefault")]
    public class CoreTests : IDisposable
    {
        /// <summary>
        /// A new GUID for each instance gives every test its own empty folder, which Dispose
        /// deletes with everything under it.
        /// </summary>
        private readonly string _dir = Path.Combine(Path.GetTempPath(), "elledex-core-" + Guid.NewGuid().ToString("N"));

        public CoreTests()
        {
            Directory.CreateDirectory(_dir);
            // Points the mail store into _dir, so store contents such as the trial date on the
            // inbox start empty for each test.
            Environment.SetEnvironmentVariable("MAILSTORE_PATH", Path.Combine(_dir, "store"));
            // Loaded from a path inside the new folder, where no config file has been written yet,
            // so every test starts from the same config state.
            Core.Common.OIConfig = Config.Load(Path.Combine(_dir, "Outlook Elledex Config.xml"));
        }

        public void Dispose()
        {
            // Resets the static state the tests change, so a later test sees neither this test's
            // store nor its master data; the next constructor replaces OIConfig anyway.
            Environment.SetEnvironmentVariable("MAILSTORE_PATH", null);
            Core.Common.MDB = null;
            Directory.Delete(_dir, true);
        }

        [Fact]
        public void LicenceCheckRefusesAWrongCode()
        {
            // A licence name and a code that don't belong together: the check must count no user
            // and refuse.
            Core.Common.OIConfig.LizenzName = "Muster GmbH";
            Core.Common.OIConfig.LizenzCodeV13 = "1234567890142-987654321";
            var licence = LicenceInfo.GetLicenceInfo();
            Assert.Equal(0, licence.LicenceUser);
            Assert.False(licence.Check(false));
        }

        // The trial as 008 starts it: no licence name, master data with the user loaded.
        private static LicenceInfo Trial()
        {
            // An empty licence name is what leads the check into the trial; the master data holds
            // one user, named as the current Benutzer.
            Core.Common.OIConfig.LizenzName = "";
            Core.Common.MDB = new MasterData();
            Core.Common.MDB.Users.Add(new MasterData.User { Name = Core.Common.Benutzer });
            return LicenceInfo.GetLicenceInfo();
        }

        [Fact]
        public void TrialKeepsTheEndDateOfItsFirstStart()
        {
            // The first check stores now + 30 days on the inbox; a later check (a new session) reads that date back.
            var first = Trial();
            Assert.True(first.Check(false));
            Assert.Equal(DateTime.Today.AddDays(30), first.LicenceDate.Value.Date);
            var second = Trial();
            Assert.True(second.Check(false));
            Assert.Equal(first.LicenceDate, second.LicenceDate);
        }

        [Fact]
        public void LicenceCheckRefusesAnExpiredTrial()
        {
            // An ended trial leaves its end date, now passed, on the inbox in the mail store.
            var inbox = RDOExtension.CreateRDOSession(true).GetDefaultFolder(rdoDefaultFolders.olFolderInbox);
            // The trial end date is written straight to the inbox property, one day in the past,
            // and saved so the session inside the later check reads it.
            inbox[RDOExtension.GetDASLProp("DS240678", TagTypes.TypeSysTime)] = DateTime.Today.AddDays(-1);
            inbox.Save();
            var licence = Trial();
            bool? result = null;
            // Check() with no argument shows a message box and returns only once it closes, so it
            // runs on the UI thread while the test waits for the box and closes it.
            UiThread.Post(() => result = licence.Check());
            // The dialogs are closed only once the message box form is open; closing them earlier
            // would find nothing.
            UiThread.Until(() => Application.OpenForms.Cast<Form>().FirstOrDefault(f => f.GetType().Name == "MessageBoxForm"));
            Assert.Equal(new[] { "Outlook Elledex: Der Lizenzcode von Outlook Elledex ist abgelaufen! Outlook Elledex wird beendet." }, UiThread.CloseDialogs());
            // The cast to object keeps the value null until Check has returned; a returned false
            // becomes a boxed false, which ends the wait.
            Assert.False((bool)UiThread.Until(() => (object)result)); // Check returns once its message box has closed
            // The refused check still reports the stored date, yesterday, as its LicenceDate.
            Assert.Equal(DateTime.Today.AddDays(-1), licence.LicenceDate);
        }

        [Fact]
        public void ConfigSurvivesSaveAndLoad()
        {
            var path = Path.Combine(_dir, "Config", "Outlook Elledex Config.xml");
            // The Config subfolder is created first, because the test writes the file into it.
            Directory.CreateDirectory(Path.GetDirectoryName(path));
            var config = Config.Load(path);
            config.Bundesland = "Bayern";
            config.IgnoredEMailDomains = "example.org,example.net";
            config.Save(path);

            // Loading into a new object shows that the values came from the file and not from the
            // instance that was saved.
            var read = Config.Load(path);
            Assert.Equal("Bayern", read.Bundesland);
            Assert.Equal("example.org,example.net", read.IgnoredEMailDomains);
        }

        [Fact]
        public void DocumentFromATemplateTakesTheContactsFields()
        {
            Core.Common.MDB = new MasterData();
            var template = Path.Combine(_dir, "Brief.dotx");
            // The template is plain text holding DOCPROPERTY fields, so the result can be checked
            // by reading its text; each field should take the contact's value of the same name.
            File.WriteAllText(template, "Sehr geehrte/r {DOCPROPERTY FirstName} {DOCPROPERTY LastName},\nvon {DOCPROPERTY CompanyName}");
            var contact = new ContactItem { FirstName = "Erika", LastName = "Mustermann", CompanyName = "Muster GmbH" };
            var doc = Path.Combine(_dir, "Brief Mustermann.docx");

            Assert.True(Documents.CreateDocument(template, doc, contact));
            var text = File.ReadAllText(doc);
            Assert.Contains("Sehr geehrte/r Erika Mustermann,", text);
            Assert.Contains("von Muster GmbH", text);
        }

        [Fact]
        public void ChangedOutlookItemsReachTheIndex()
        {
            // The connection string is set before InitDataLayer, so the index goes into this
            // test's own SQLite file in _dir.
            Core.Common.OIConfig.SQLConnectionString = "XpoProvider=SQLite;Data Source=" + Path.Combine(_dir, "index.db");
            Indexer.InitDataLayer();
            var session = RDOExtension.CreateRDOSession(true);
            var contact = (RDOContactItem)session.GetDefaultFolder(rdoDefaultFolders.olFolderContacts).Items.Add("IPM.Contact");
            contact.FirstName = "Erika";
            contact.LastName = "Mustermann";
            contact.Save();
            var task = (RDOTaskItem)session.GetDefaultFolder(rdoDefaultFolders.olFolderTasks).Items.Add("IPM.Task");
            task.Subject = "Angebot Muster GmbH";
            task.Save();

            // As the add-in reports changed items: the indexer takes them in batches.
            Indexer.AddItemToRefresh(contact.EntryID, true);
            Indexer.AddItemToRefresh(task.EntryID);

            XPOContact indexedContact = null;
            XPOActivity indexedActivity = null;
            // Polls up to 40 times at 500 ms, about 20 seconds, and stops as soon as both items
            // are found.
            for (int i = 0; i < 40 && (indexedContact == null || indexedActivity == null); i++)
            {
                System.Threading.Thread.Sleep(500);
                // A new unit of work each round, so each query reads the database again instead of
                // reusing objects from an earlier round.
                using (var uow = new DevExpress.Xpo.UnitOfWork())
                {
                    indexedContact = new DevExpress.Xpo.XPQuery<XPOContact>(uow).FirstOrDefault(c => c.EntryID == contact.EntryID);
                    indexedActivity = new DevExpress.Xpo.XPQuery<XPOActivity>(uow).FirstOrDefault(a => a.EntryID == task.EntryID);
                }
            }
            // With ?. a missing item fails the test as a null value rather than with a
            // NullReferenceException.
            Assert.Equal("Mustermann", indexedContact?.LastName);
            Assert.Equal("Angebot Muster GmbH", indexedActivity?.Subject);
        }

        [Fact]
        public void AutoImportOfNewMailsGivesEachProfileTheMailsOfItsSubject()
        {
            // Two import profiles that file their form mails into folders of their own, and a new mail for each, as the
            // add-in hands their entry ids on (#38).
            Core.Common.SetOutlookInstance(new Microsoft.Office.Interop.Outlook.Application());
            var inbox = RDOExtension.CreateRDOSession(true).GetDefaultFolder(rdoDefaultFolders.olFolderInbox);
            var folders = new[] { inbox.Folders.Add("Anfragen"), inbox.Folders.Add("Bestellungen") };
            var settings = new ElledexImportSettings();
            settings.Profiles.Add(new ElledexImportSettings.Profile { ProfileName = "Anfrage", SubjectFormMail = "Anfrage", DeletedItemsFolderPath = folders[0].FolderPath });
            settings.Profiles.Add(new ElledexImportSettings.Profile { ProfileName = "Bestellung", SubjectFormMail = "Bestellung", DeletedItemsFolderPath = folders[1].FolderPath });
            // LocalWorkingPath is static: it is switched to _dir before the settings are saved,
            // and the finally puts the old value back even when an assert fails.
            var workingPath = Core.Common.LocalWorkingPath;
            Core.Common.LocalWorkingPath = _dir;
            try
            {
                settings.Save(Importer.GetLocalImportFilePath());
                string NewMail(string subject) { var mail = inbox.Items.Add(); mail.Subject = subject; mail.Body = "Name: Mustermann"; mail.Save(); return mail.EntryID; }
                // Both entry ids go in as one comma-separated string, with the Bestellung mail
                // first.
                Importer.StartAutoImportAsync(NewMail("Bestellung 4711") + "," + NewMail("Anfrage Muster GmbH"));
                string[] Filed(RDOFolder folder) => folder.Items.Cast<RDOMail>().Select(m => m.Subject).ToArray();
                // Polls every 500 ms, for up to 30 seconds, until the Bestellungen folder holds a
                // mail.
                for (var end = DateTime.Now.AddSeconds(30); Filed(folders[1]).Length == 0 && DateTime.Now < end; System.Threading.Thread.Sleep(500)) { }
                Assert.Equal(new[] { "Anfrage Muster GmbH" }, Filed(folders[0]));
                Assert.Equal(new[] { "Bestellung 4711" }, Filed(folders[1]));
            }
            finally { Core.Common.LocalWorkingPath = workingPath; }
        }

        [Fact]
        public void UpdateCheckStartsTheUpdatersCopyWithItsSettings()
        {
            // 009 starts a copy of the updater from the local working folder: it asks the server that the
            // settings beside the installed updater name.
            var copy = Path.Combine(Core.Common.LocalWorkingPath, "Elledex.Updater.exe");
            Directory.CreateDirectory(Core.Common.LocalWorkingPath); // as 008's start leaves it
            // File.Delete doesn't throw for a missing file. Removing an old .config here means the
            // comparison below sees the one written by this check.
            File.Delete(copy + ".config");
            Core.Common.CheckForUpdates(true);
            // A process just forked shows its parent's command line until it has run its own.
            var started = new System.Collections.Generic.List<System.Diagnostics.Process>();
            // Polls every 100 ms for up to 10 seconds. /proc/<id>/cmdline is Linux's record of a
            // process's command line, and a process that can't be read raises an IOException and
            // counts as no match.
            for (var end = DateTime.Now.AddSeconds(10); started.Count == 0 && DateTime.Now < end; System.Threading.Thread.Sleep(100))
                started = System.Diagnostics.Process.GetProcesses().Where(p => { try { return File.ReadAllText("/proc/" + p.Id + "/cmdline").Contains(copy); } catch (IOException) { return false; } }).ToList();
            // The updater copies are killed before the asserts, so a failing assert doesn't leave
            // them running.
            started.ForEach(p => p.Kill());
            Assert.NotEmpty(started);
            // The copy's .config must have the same text as the config file beside the Core
            // assembly.
            Assert.Equal(File.ReadAllText(Path.Combine(Path.GetDirectoryName(typeof(Core.Common).Assembly.Location), "Elledex.Updater.exe.config")), File.ReadAllText(copy + ".config"));
        }

        [Fact]
        public void ContactDataFromASignatureTakesAddressAndFax()
        {
            // As MailSender reads a mail's signature: street, country code and postal code on one line, a fax after a plain "F".
            var contact = new ContactItem();
            // In "D-12345 Stadt" the country code D must not end up in the postal code, and the
            // "F" before the number marks it as the fax.
            contact.SetOrRefreshContactDataFormClipboard(null, false, false, false, "Muster GmbH\r\nHauptstr. 5, D-12345 Stadt\r\nF 0711 1234567");
            Assert.Equal(("Hauptstr. 5", "12345", "Stadt", "0711 1234567"), (contact.BusinessAddress.AddressStreet, contact.BusinessAddress.AddressPostalCode, contact.BusinessAddress.AddressCity, contact.ContactTelephonePhoneNumbers.BusinessFaxNumber));
        }

        [Fact]
        public void FeiertageOf2025()
        {
            // A machine with month-first dates reads the fixed dates as German dates too.
            System.Threading.Thread.CurrentThread.CurrentCulture = new System.Globalization.CultureInfo("en-US");
            // 3 October is a fixed date; under en-US it must still not be read as 10 March.
            Assert.Equal("Tag der dt. Einheit", Feiertage.GetFeiertag(new DateTime(2025, 10, 3), Bundesland.Berlin).Name);
            // The fixed dates are read as German dates, as on the program's machines.
            System.Threading.Thread.CurrentThread.CurrentCulture = new System.Globalization.CultureInfo("de-DE");
            // Easter Sunday 2025 falls on 20 April, so Easter Monday is the 21st and Ascension, 39
            // days after Easter, is 29 May.
            Assert.Equal("Ostermontag", Feiertage.GetFeiertag(new DateTime(2025, 4, 21), Bundesland.Berlin).Name);
            Assert.Equal("Christi Himmelfahrt", Feiertage.GetFeiertag(new DateTime(2025, 5, 29), Bundesland.Hamburg).Name);
            // 19 June 2025 is Easter plus 60 days, a holiday in Bayern but not in Berlin; 22
            // April, the day after Easter Monday, is none.
            Assert.True(Feiertage.IsFeiertag(new DateTime(2025, 6, 19), Bundesland.Bayern));
            Assert.False(Feiertage.IsFeiertag(new DateTime(2025, 6, 19), Bundesland.Berlin));
            Assert.False(Feiertage.IsFeiertag(new DateTime(2025, 4, 22), Bundesland.Bayern));
        }

        [Fact]
        public void EasterSundayTakesTheLateCorrection()
        {
            // 2024 needs no correction. For 2049 and 2076, Gauss's formula alone gives 25 and 26
            // April, and its exception rules move them a week back to 18 and 19 April.
            Assert.Equal(new DateTime(2024, 3, 31), Feiertage.GetOsterSonntag(2024));
            Assert.Equal(new DateTime(2049, 4, 18), Feiertage.GetOsterSonntag(2049));
            Assert.Equal(new DateTime(2076, 4, 19), Feiertage.GetOsterSonntag(2076));
        }

        [Fact]
        public void DrivePathOfAFileLinkKeepsTheSpacesOfItsFolderNames()
        {
            // The File: prefix is dropped, the drive letter is upper-cased, and the spaces in the
            // folder and file names are kept.
            Assert.Equal(@"C:\Kunden Akte\Angebot Muster.docx", RegExWorker.ConvertUNCPathToPathDirectMatch(@"File:\\c:\Kunden Akte\Angebot Muster.docx"));
        }

        [Fact]
        public void PdfOutsideTheEAkteIsFetchedIntoATempFile()
        {
            // Without the eAkte API (the default API type) a PDF is fetched by its address, here a local file's.
            var pdf = Path.Combine(_dir, "Rechnung.pdf");
            // Only a PDF header is written, because the test compares the copy's content and needs
            // no valid PDF.
            File.WriteAllText(pdf, "%PDF-1.4");
            var fetched = APIOI.TryGeteAkteFileFromHTTP(pdf);
            Assert.Equal("%PDF-1.4", File.ReadAllText(fetched));
            // The fetched copy is deleted here, since it need not lie inside _dir, which Dispose
            // removes.
            File.Delete(fetched);
        }

        [Fact]
        public void MailRecipientsTakeANewAddressThatBeginsOneAlreadyListed()
        {
            // As the mail's options add the categories' and the distribution list's addresses to its recipients.
            var to = "erika@muster.dev";
            MailSender.SetMailAddressesString(ref to, "Erika@Muster.dev;erika@muster.de");
            Assert.Equal("erika@muster.dev;erika@muster.de", to);
        }

        [Fact]
        public void SignatureSyncDeletesTheUnmatchedFileAtItsOwnPath()
        {
            // As 008's CopySignatures: the user's signature folder against the template folder, which lacks old.png.
            var signatures = Directory.CreateDirectory(Path.Combine(_dir, "sig"));
            Directory.CreateDirectory(Path.Combine(signatures.FullName, "alt", "bilder"));
            Directory.CreateDirectory(Path.Combine(signatures.FullName, "bilder"));
            File.WriteAllText(Path.Combine(signatures.FullName, "alt", "bilder", "old.png"), "unmatched");
            File.WriteAllText(Path.Combine(signatures.FullName, "bilder", "old.png"), "elsewhere");
            // The template folder vorlagen is empty, so no old.png matches. Only the file in
            // alt/bilder may be deleted; the one directly in bilder must stay.
            signatures.DeleteDiffFilesInSubDirectories(Directory.CreateDirectory(Path.Combine(_dir, "vorlagen")));
            Assert.False(File.Exists(Path.Combine(signatures.FullName, "alt", "bilder", "old.png")));
            Assert.True(File.Exists(Path.Combine(signatures.FullName, "bilder", "old.png")));
        }
    }
}
