extern alias ElledexApplication;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Xpo;
using DevExpress.XtraBars;
using Elledex.Core;
using Elledex.Core.Items;
using Elledex.Forms;
using Redemption;
using Xunit;
using OLFolderConfig = Elledex.Core.Configuration.Config.OutlookConfig.OLFolderConfig;

namespace Elledex.Tests
{
    // 008's jobs for a new user on the configured folders: the first contact, the index's check of deleted
    // items, an activity opened with its status, a contact opened by its id over IPC and by oiopen:, the
    // support mail, the add-in's new activity for the open mail.
    public partial class FormsDataScreensTests
    {
        private static T Indexed<T>(string entryID) where T : XPOBaseItem
        {
            for (int i = 0; i < 60; i++, System.Threading.Thread.Sleep(500))
                using (var uow = new UnitOfWork())
                {
                    var item = uow.Query<T>().FirstOrDefault(x => x.EntryID == entryID);
                    if (item != null) return item;
                }
            return null;
        }

        [Fact]
        public void NewContactButtonReachesTheEmptyContactFolderOnceTheIndexHoldsIt()
        {
            // As MainForm's load: the button takes the working folders before the first index run.
            OLFolderConfig picked = null;
            var button = new BarButtonItem();
            new NewItemController { SplittButton = button }.Initialize(Core.Common.OIConfig.GetWorkingContactFolders(), f => picked = f, "", "Kontakt erstellen");
            button.PerformClick();
            Assert.Null(picked);

            using (var worker = new FolderIndexWorker(Core.Common.OIConfig.Outlook.Adresse)) worker.DoWork();
            button.PerformClick();
            Assert.Equal(Core.Common.OIConfig.Outlook.Adresse.EntryID, picked?.EntryID);
        }

        [Fact]
        public void DeletedItemsCheckTakesTheContactFoldersItemsBackAsContacts()
        {
            var contact = AddContact("Erika", "Mustermann", "Muster GmbH");
            var kept = Indexed<XPOContact>(AddContact("Hans", "Beispiel", "Beispiel AG").EntryID);
            var before = Indexed<XPOContact>(contact.EntryID);
            Assert.Equal(Core.Common.OIConfig.Outlook.Adresse.FolderIndex, before.FolderIndex);
            // The contact's entry is gone from the index, the other's stays.
            using (var uow = new UnitOfWork())
            {
                uow.Delete(uow.Query<XPOContact>().Single(c => c.Oid == before.Oid));
                uow.CommitChanges();
            }

            Indexer.CheckDeletedItems = true;
            Indexer.GetInstance().StartIndexAll(0).Wait();
            // The check keeps the folder's live entries and has the missing item refreshed: the contact comes back as one.
            Assert.NotNull(Indexed<XPOContact>(contact.EntryID));
            Assert.Equal(kept.Oid, Indexed<XPOContact>(kept.EntryID).Oid);
            using (var uow = new UnitOfWork()) Assert.DoesNotContain(uow.Query<XPOActivity>(), a => a.EntryID == contact.EntryID);
        }

        [Fact]
        public void TaskMadeInOutlookOpensFromItsRowWithOutlooksStatus()
        {
            // Made in Outlook: Outlook's own status, no OIStatus; listed by the index run.
            var made = (RDOTaskItem)_session.GetDefaultFolder(rdoDefaultFolders.olFolderTasks).Items.Add("IPM.Task");
            made.Subject = "Outlook-Aufgabe";
            made.Status = rdoTaskStatus.olTaskInProgress;
            made.Save();
            using (var worker = new FolderIndexWorker(Core.Common.OIConfig.Outlook.Vorgang)) worker.DoWork();

            var form = Shown<ViewsForm>(() => FormConnector.GetInstance().ShowActivitiesForm());
            UiThread.Until(() => form.GridViewMain.RowCount == 0 ? null : "");
            UiThread.Run(() => DoubleClickFirstRow(form.GridControlMain));
            var activityForm = UiThread.Open<ActivityForm>();
            Assert.Equal("In Bearbeitung", UiThread.Run(() => ((ActivityItem)activityForm.Tag).Status?.Name));
            UiThread.Run(() => UserInput.Click(activityForm, "Speichern"));
            UiThread.NoDialog();
        }

        [Fact]
        public void ActivityWithoutDatesIsSavedAndOpensWithItsStatus()
        {
            var activity = ActivityFormController.CreateActivityItem(Core.Common.OIConfig.Outlook.Vorgang);
            activity.Subject = "Angebot Muster GmbH";
            activity.Status = Core.Common.MDB.GetStatus(1);
            UiThread.Run(() => Core.OutlookHelper.OutlookController.SaveActivityItem(activity));
            UiThread.NoDialog();

            // The status mapping wherever it stands in the mapping list (user properties add theirs after it).
            var mapping = ItemPropList.GetTaskMapping();
            var status = mapping.First(m => m.OlPropertyName == "OIStatus");
            mapping.Remove(status);
            mapping.Add(status);
            var opened = new ActivityItem();
            mapping.LoadValuesByOlItem(_session.GetMessageFromID(activity.EntryID)).FillElledexItem(opened);
            Assert.Equal("In Bearbeitung", opened.Status?.Name);
        }

        [Fact]
        public void ContactAskedForByItsIdFromAnotherThreadOpensOnTheInterfaceThread()
        {
            var contact = new ContactItem { FolderPath = Core.Common.OIConfig.Outlook.Adresse.FolderPath, LastName = "Mustermann" };
            contact.BeginEdit();
            contact.GetOIContactID();
            Core.OutlookHelper.OutlookController.SaveContactItem(contact);
            Assert.Equal(Core.Common.OIConfig.Outlook.Adresse.StoreID, Indexed<XPOContact>(contact.EntryID).GetStoreID());

            // As 008's IPC server takes the call of another process: on a thread of its own.
            var call = new System.Threading.Thread(() => FormConnector.GetInstance().ShowContactFromOIContactID(contact.OIContactID));
            call.Start();
            Assert.True(call.Join(10000));
            var form = UiThread.Until(() => Application.OpenForms.OfType<ContactForm>().FirstOrDefault());
            Assert.Equal(contact.EntryID, form.ContactItem.EntryID);
            UiThread.NoDialog();
        }

        [Fact]
        public void OiopenWithTheIdANewContactGotOpensTheContact()
        {
            // "oiopen:<id>" (a status mail's link, 013's "Kontakt öffnen") as 008 reads it: "A…" a contact, "T…" an activity.
            var contact = AddContact("Erika", "Mustermann", "Muster GmbH");
            Indexed<XPOContact>(contact.EntryID);
            var app = ElledexApplication::Elledex.Application.ElledexApp.GetInstance();
            app.CommandLineArgs.Clear();
            app.CommandLineArgs.Add("oiopen:" + contact.OIContactID);
            UiThread.Run(() => app.CheckCommandLineArgs());
            var form = UiThread.Until(() => Application.OpenForms.OfType<ContactForm>().FirstOrDefault());
            Assert.Equal(contact.EntryID, form.ContactItem.EntryID);
            UiThread.NoDialog();
        }

        [Fact]
        public void AddInsNewActivityForTheOpenMailShowsTheMailAsItsEntry()
        {
            var mail = (RDOMail)_session.GetDefaultFolder(rdoDefaultFolders.olFolderInbox).Items.Add("IPM.Note");
            mail.Subject = "Anfrage Angebot";
            mail.Save();
            // The call of 012's "Neuen Vorgang zuordnen" as 008's IPC server takes it: on a thread of its own.
            var call = new System.Threading.Thread(() => FormConnector.GetInstance().AddMailsToActivity(new[] { mail.EntryID }, true));
            call.Start();
            Assert.True(call.Join(10000));
            var form = UiThread.Open<ActivityForm>();
            Assert.Contains("Anfrage Angebot", UiThread.Run(() => form.ActivityEntriesListBoxControl.Items.Cast<object>().Select(e => e.ToString()).ToList()));
            UiThread.NoDialog();
        }

        [Fact]
        public void SupportMailShowsInOutlooksWindowWithTheErrorLog()
        {
            // As 008's start: the Outlook application.
            Core.Common.StartOutlook();
            UiThread.Run(() => Core.Common.CreateSupportMail());
            var mail = (Microsoft.Office.Interop.Outlook.MailItem)Core.Common.OutlookInstance.ActiveInspector().CurrentItem;
            Assert.StartsWith("Supportanfrage Outlook Elledex", mail.Subject);
            Assert.EndsWith(".zip", mail.Attachments[1].FileName);
            UiThread.Run(() => mail.Close(Microsoft.Office.Interop.Outlook.OlInspectorClose.olDiscard));
        }
    }
}
