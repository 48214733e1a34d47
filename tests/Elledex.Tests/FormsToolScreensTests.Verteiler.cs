using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using DevExpress.Xpo;
using Elledex.Core;
using Elledex.Core.Items;
using Elledex.Forms;
using Redemption;
using Xunit;
using static Elledex.Core.Configuration.Config.OutlookConfig;

namespace Elledex.Tests
{
    public partial class FormsToolScreensTests
    {
        [Fact]
        public void ActivityShowsItsExternalRecipientsAndOpensTheirContact()
        {
            // A contact in Outlook and in the index, and an address-book entry, as the activity stores its recipients.
            var folder = _session.GetDefaultFolder(rdoDefaultFolders.olFolderContacts);
            Core.Common.OIConfig.Outlook.Adresse = new OLFolderConfig { FolderPath = folder.FolderPath, EntryID = folder.EntryID, StoreID = folder.StoreID, FolderType = XPOBaseFolder.FolderTypes.Kontakte };
            var olContact = (RDOContactItem)folder.Items.Add("IPM.Contact");
            olContact.FirstName = "Erika";
            olContact.LastName = "Mustermann";
            olContact.Save();
            using (var uow = new UnitOfWork())
            {
                new XPOContact(uow) { EntryID = olContact.EntryID, OIContactID = "K1", FirstName = "Erika", LastName = "Mustermann", Email1Address = "erika@muster.de" };
                uow.CommitChanges();
            }
            var form = NewSavedActivity("Rundschreiben");
            UiThread.Run(() =>
            {
                // No recipients yet: the panel's plain title, without a count.
                Assert.Equal("Verteiler Extern", form.DockPanelVerteiler.Text);
                form.ActivityItem.VerteilerContactIDs = "K1";
                form.ActivityItem.VerteilerExternObject = new List<XPOContact> { new XPOContact { LastName = "Beispiel", Email1Address = "info@beispiel.de" } }.SaveToString();
                form.BarButtonItemSave.PerformClick();
            });
            UiThread.NoDialog();
            var entryID = form.EntryID;
            UiThread.Run(() => form.Dispose());
            // The index's activity holds the known contact, found by its id, in its Verteiler fields.
            using (var uow = new UnitOfWork())
                Assert.Equal("erika@muster.de", uow.Query<XPOActivity>().Single(a => a.EntryID == entryID).VerteilerEmailAddresses);

            // Opened again from the mail store, the activity shows both in its "Verteiler Extern" panel.
            FormConnector.GetInstance().ShowActivityForm(entryID, null);
            form = UiThread.Open<ActivityForm>();
            var verteiler = UiThread.Run(() =>
            {
                var control = form.VerteilerControl1;
                Assert.Equal("Verteiler Extern (2)", form.DockPanelVerteiler.Text);
                Assert.Equal(new[] { "erika@muster.de", "info@beispiel.de" },
                    Enumerable.Range(0, control.VerteilerGridView.DataRowCount).Select(i => control.VerteilerGridView.GetRowCellValue(i, "Email1Address")));
                Assert.Equal(VerteilerType.Contact, control.VerteilerGridView.GetRowCellValue(0, "VerteilerType"));
                // The row shows its recipient under the German headers.
                var shown = control.VerteilerGridControl.Controls.OfType<DataGridView>().Single();
                var lastName = shown.Rows[0].Cells.Cast<DataGridViewCell>().Single(c => c.OwningColumn.DataPropertyName == "LastName");
                Assert.Equal(("Mustermann", "Nachname"), (lastName.FormattedValue, lastName.OwningColumn.HeaderText));
                Assert.DoesNotContain(shown.Columns.Cast<DataGridViewColumn>(), c => c.HeaderText == "Oid");
                // Above the panel, the activity's entries show whole at the opening size.
                var entries = form.ActivityEntriesListBoxControl;
                Assert.True(entries.Height >= 60 && form.LayoutControl1.ClientRectangle.Contains(entries.Bounds), "Einträge: " + entries.Bounds);
                return control;
            });

            // A double click on the indexed contact's row opens its contact form.
            UiThread.Run(() =>
            {
                verteiler.VerteilerGridView.FocusedRowHandle = 0;
                var grid = verteiler.VerteilerGridControl.Controls.OfType<DataGridView>().Single();
                typeof(DataGridView).GetMethod("OnCellDoubleClick", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(grid, new object[] { new DataGridViewCellEventArgs(0, 0) });
            });
            var contactForm = UiThread.Open<ContactForm>();
            UiThread.Run(() => Assert.Equal("Mustermann", contactForm.ContactItem.LastName));
            UiThread.NoDialog();
        }
    }
}
