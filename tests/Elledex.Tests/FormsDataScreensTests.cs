using System;
using System.IO;
using System.IO.Compression;
using System.Linq;
using System.Windows.Forms;
using System.Xml.Linq;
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
            // XPO's default session keeps the data layer it was made on: one made in an earlier test reads that test's
            // index, which its tear-down deleted. It is made anew on this test's index.
            DevExpress.Xpo.XpoDefault.Session = null;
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
            Core.Common.ModulCategories = false;
            try { Directory.Delete(_dir, true); } catch (IOException) { }
        }

        // A contact saved as the program saves one: into the mail store's contacts folder and the index.
        private ContactItem AddContact(string first, string last, string company, string email = null, string categories = null)
        {
            var contact = new ContactItem { FolderPath = Core.Common.OIConfig.Outlook.Adresse.FolderPath };
            contact.BeginEdit();
            contact.FirstName = first;
            contact.LastName = last;
            contact.CompanyName = company;
            contact.Email1Address = email;
            contact.Categories = categories;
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
        public void NewContactTypedSavedReopenedEditedAndSavedToTheMailStore()
        {
            // As 008's "Kontakt erstellen": a new contact of the contacts folder, typed in and saved with the ribbon's button.
            var form = UiThread.Run(() => ContactFormController.ShowForm("", ContactFormController.CreateContactItem(Core.Common.OIConfig.Outlook.Adresse)));
            UiThread.Until(() => form.Visible ? "" : null);
            UiThread.Run(() =>
            {
                UserInput.Type(form.ElledexItemFormLayoutControl, "Firma", "Muster GmbH");
                UserInput.Type(form.ElledexItemFormLayoutControl, "Vorname", "Erika");
                // The last name begun, left and finished: "Speichern unter" follows the whole name.
                UserInput.Type(form.ElledexItemFormLayoutControl, "Nachname", "M");
                UserInput.Type(form.ElledexItemFormLayoutControl, "Nachname", "Mustermann");
                UserInput.Type(form.ElledexItemFormLayoutControl, "Geschäftlich", "0711 123456");
                UserInput.Type(form.ElledexItemFormLayoutControl, "Webseite", "www.muster.example");
                UserInput.Tick(form.ElledexItemFormLayoutControl, "Postanschrift privat");
                UserInput.Click(form, "Speichern");
            });
            UiThread.NoDialog();
            var stored = UiThread.Run(() => form.EntryID);
            var read = (RDOContactItem)RDOExtension.CreateRDOSession(true).GetMessageFromID(stored);
            Assert.Equal(("Muster GmbH", "Erika", "Mustermann", "0711 123456", "Muster GmbH\r\nMustermann, Erika"), (read.CompanyName, read.FirstName, read.LastName, read.BusinessTelephoneNumber, read.FileAs));
            // Saved, it closes without asking to save (Run fails on a question that blocks it).
            UiThread.Run(() => form.Close());

            // Opened again (as the contacts view opens it) and closed unchanged: the stored "Speichern unter" stays chosen
            // and closing asks nothing.
            form = UiThread.Run(() => ContactFormController.ShowForm(stored, (string)null));
            UiThread.NoDialog();
            UiThread.Run(() =>
            {
                Assert.Equal(("Muster GmbH", "www.muster.example"), (form.CompanyNameTextEdit.Text, form.WebPageTextEdit.Text));
                Assert.Equal(ContactItem.MailingAddressSelection.Home, form.ContactItem.SelectedMailingAddress);
                // "Speichern unter" and the title show the stored filing name.
                Assert.Equal(("Muster GmbH (Mustermann, Erika)", "Muster GmbH (Mustermann, Erika)"), (form.FileAsComboxEdit.Text, form.Text));
                form.Close();
            });
            UiThread.NoDialog();
            Assert.Equal("Muster GmbH\r\nMustermann, Erika", ((RDOContactItem)RDOExtension.CreateRDOSession(true).GetMessageFromID(stored)).FileAs);

            // Opened again, the company changed and saved: "Speichern unter" keeps its choice and offers the new name, which
            // the user picks and saves.
            form = UiThread.Run(() => ContactFormController.ShowForm(stored, (string)null));
            UiThread.NoDialog();
            UiThread.Run(() =>
            {
                UserInput.Type(form.ElledexItemFormLayoutControl, "Firma", "Beispiel AG");
                UserInput.Click(form, "Speichern");
            });
            UiThread.NoDialog();
            read = (RDOContactItem)RDOExtension.CreateRDOSession(true).GetMessageFromID(stored);
            Assert.Equal(("Beispiel AG", "0711 123456", "Muster GmbH\r\nMustermann, Erika"), (read.CompanyName, read.BusinessTelephoneNumber, read.FileAs));
            UiThread.Run(() =>
            {
                Assert.Contains("Beispiel AG (Mustermann, Erika)", form.FileAsComboxEdit.Properties.Items.Cast<object>());
                UserInput.Type(form.ElledexItemFormLayoutControl, "Speichern unter", "Beispiel AG (Mustermann, Erika)");
                UserInput.Click(form, "Speichern");
            });
            UiThread.NoDialog();
            Assert.Equal("Beispiel AG\r\nMustermann, Erika", ((RDOContactItem)RDOExtension.CreateRDOSession(true).GetMessageFromID(stored)).FileAs);

            // An entry id that leads to no contact (deleted or moved) opens no window: the user is told.
            ContactForm missing = form;
            UiThread.Post(() => missing = ContactFormController.ShowForm(stored + "0", (string)null));
            Assert.Contains("gelöscht oder verschoben", UiThread.Until(() => UiThread.CloseDialogs().FirstOrDefault()));
            // ShowForm returns once the box is closed (a call handed to the interface thread may run while the box is open).
            UiThread.Until(() => missing != form ? "returned" : null);
            Assert.Null(missing);
        }

        [Fact]
        public void FormatConditionFromTheViewsItemIsSavedForAllLists()
        {
            Directory.CreateDirectory(Core.Common.PublicViewsPath);
            // No conditions yet: the lists load the local copy of the shared file when they are made.
            File.Delete(FormatConditionsController.GetWorkingPath());
            // The item is an administrator's (as the first user of a fresh configuration is).
            Core.Common.MDB.GetUserFromName(Core.Common.Benutzer).AdminModus = true;
            var form = Shown<ViewsForm>(() => FormConnector.GetInstance().ShowContactsForm());
            // "Bedingte Formatierung": the condition editor on the list; a condition added on a column and kept.
            UiThread.Post(() => form.BarButtonItemFormatCondition.PerformClick());
            var editor = UiThread.Open<Elledex.Forms.FormatCondition.ConditionsEditor>();
            UiThread.Post(() =>
            {
                editor.BarSubItemAllgemein.ItemLinks[0].Item.PerformClick();
                editor.Close();
            });
            UiThread.Answer(DialogResult.Yes);
            UiThread.Until(() => editor.IsDisposed ? "" : null);
            UiThread.NoDialog();
            Assert.Contains("<FormatCondition ", File.ReadAllText(FormatConditionsController.GetFormatConditionPath()));
            // The view's other lists took the condition from the shared file.
            Assert.Single(UiThread.Run(() => form.TaskViewAp.GridView.FormatConditions.ToList()));
        }

        [Fact]
        public void ActivityMadeFromTheContactFormShowsItsContact()
        {
            var stored = AddContact("Erika", "Mustermann", "Muster GmbH");
            var form = UiThread.Run(() => ContactFormController.ShowForm(stored.EntryID, (string)null));
            UiThread.Run(() => UserInput.Click(form, "Vorgang zum Kontakt erstellen"));
            UiThread.NoDialog();
            var activity = UiThread.Open<ActivityForm>();
            UiThread.Run(() =>
            {
                Assert.Equal("Muster GmbH", activity.ContactCompanyTextEdit.Text);
                Assert.Equal("Erika Mustermann", activity.ContactNameTextEdit.Text);
            });
        }

        [Fact]
        public void ContactFormShowsTheContactsHistory()
        {
            var stored = AddContact("Erika", "Mustermann", "Muster GmbH");
            var form = UiThread.Run(() => ContactFormController.ShowForm(stored.EntryID, (string)null));
            UiThread.Run(() => form.ContactItem.AdrHistorie = "Angebot geschickt");
            UiThread.Post(() => UserInput.Click(form, "Historie"));
            var history = UiThread.Open<HistoryForm>();
            Assert.Equal("Angebot geschickt", UiThread.Run(() => history.MemoEditHistory.Text));
            UiThread.Run(() => history.Close());
        }

        [Fact]
        public void TitleListOfANewContactOpenedAndClosedEmptyLeavesTheTitleEmpty()
        {
            var form = UiThread.Run(() => ContactFormController.ShowForm("", ContactFormController.CreateContactItem(Core.Common.OIConfig.Outlook.Adresse)));
            UiThread.Until(() => form.Visible ? "" : null);
            // The title's list dropped down and closed with nothing picked (Run fails on an error of its event).
            UiThread.Run(() =>
            {
                form.TitleComboBoxEdit.ShowPopup();
                form.TitleComboBoxEdit.ClosePopup();
            });
            Assert.Null(UiThread.Run(() => form.ContactItem.Title));
        }

        [Fact]
        public void AppointmentWithNotesFromTheContactFormShowsInOutlooksWindow()
        {
            var stored = AddContact("Erika", "Mustermann", "Muster GmbH");
            // As 008's start: the Outlook application that shows the new appointment.
            Core.Common.StartOutlook();
            var form = UiThread.Run(() => ContactFormController.ShowForm(stored.EntryID, (string)null));
            UiThread.Run(() => UserInput.Click(form, "Termin mit Notizen"));
            UiThread.NoDialog();
            // Outlook's window shows the appointment as the program leaves it: its subject names the contact.
            var window = UiThread.Run(() => Application.OpenForms.Cast<Form>().Single(f => f.GetType().Name == "ItemWindow"));
            var subject = "[" + Core.Common.BenutzerAbs.ShortSign + "]: Muster GmbH, Erika Mustermann";
            UiThread.Run(() =>
            {
                Assert.Equal(subject + " - Termin", window.Text);
                var fields = window.Controls.OfType<TableLayoutPanel>().Single();
                // The box beside the caption "Betreff" (the table places its controls in pairs, caption first).
                Assert.Equal(subject, fields.Controls[fields.Controls.IndexOf(fields.Controls.Cast<Control>().Single(c => c.Text == "Betreff")) + 1].Text);
                Assert.Contains("Termin erstellt aus", window.Controls.OfType<TextBox>().Single(t => t.Multiline).Text);
                // Saved from the window, it stands in the calendar.
                window.Controls.OfType<Button>().Single(b => b.Text == "Speichern && schließen").PerformClick();
            });
            Assert.Equal(subject, _session.GetDefaultFolder(rdoDefaultFolders.olFolderCalendar).Items.Cast<RDOAppointmentItem>().Single().Subject);
        }

        [Fact]
        public void ContactFormShowsTheContactsCertificates()
        {
            var stored = AddContact("Erika", "Mustermann", "Muster GmbH");
            // As 008's start: the Outlook session the certificates are read through.
            Core.Common.SetOutlookInstance(new Microsoft.Office.Interop.Outlook.Application());
            var form = UiThread.Run(() => ContactFormController.ShowForm(stored.EntryID, (string)null));
            UiThread.Post(() => UserInput.Click(form, "Zertifikate"));
            var certificates = UiThread.Open<CertificatesForm>();
            Assert.Equal(stored.EntryID, UiThread.Run(() => certificates.OLContactItem.EntryID));
            UiThread.Run(() => certificates.Close());
        }

        [Fact]
        public void UserDefinedFieldTypedInTheContactFormIsSavedToTheContact()
        {
            // A user property as 017 defines it (UserProperties.xml, in the local working folder after the start).
            var properties = new dsUserProperties().UserProperty;
            var property = (dsUserProperties.UserPropertyRow)properties.NewRow();
            property.Name = "UPKundennummer";
            property.Caption = "Kundennummer";
            property.Type = (int)Microsoft.Office.Interop.Outlook.OlUserPropertyType.olText;
            properties.Rows.Add(property);
            var file = Path.Combine(Core.Common.LocalWorkingPath, "UserProperties.xml");
            Directory.CreateDirectory(Core.Common.LocalWorkingPath);
            properties.DataSet.WriteXml(file);
            // As the program's start: the item mappings take the user properties in.
            ItemPropList.InitializeMappings();
            try
            {
                var stored = AddContact("Erika", "Mustermann", "Muster GmbH");
                var form = UiThread.Run(() => ContactFormController.ShowForm(stored.EntryID, (string)null));
                UiThread.Run(() =>
                {
                    // The panel of the user-defined fields opens from its caption at the side.
                    Assert.Equal("Benutzerdefinierte Felder", form.DockPanelUserProperties.Text);
                    form.DockPanelUserProperties.ShowSliding();
                    UserInput.Type(form.LayoutControlUserProperties, "Kundennummer:", "K-4711");
                    UserInput.Click(form, "Speichern");
                });
                UiThread.NoDialog();
                var read = (RDOContactItem)RDOExtension.CreateRDOSession(true).GetMessageFromID(stored.EntryID);
                Assert.Equal("K-4711", read.UserProperties.Find("UPKundennummer").Value);
            }
            finally { File.Delete(file); }
        }

        [Fact]
        public void ContactsViewListsTheIndexedContactsAndItsSearchFiltersThem()
        {
            AddContact("Erika", "Mustermann", "Haas & Söhne");
            AddContact("Hans", "Beispiel", "Haas  Söhne");
            var form = Shown<ViewsForm>(() => FormConnector.GetInstance().ShowContactsForm());
            UiThread.Run(() =>
            {
                Assert.Equal(ViewsForm.ViewType.Contacts, form.FormViewType);
                Assert.Equal(2, form.GridViewMain.DataRowCount);

                // The search box filters the list as the user types (its client is the main grid).
                form.GridViewMain.ApplyFindFilter("Muster");
                Assert.Equal(1, form.GridViewMain.DataRowCount);
                Assert.Equal("Mustermann", ((XPOContact)form.GridViewMain.GetRow(0)).LastName);

                // The company shows as it is, its "&" drawn: not as the other company, which has a second space in its place.
                var withAmpersand = FirstRowCell(form.GridControlMain, "Firma");
                form.GridViewMain.ApplyFindFilter("Beispiel");
                var withSpaces = FirstRowCell(form.GridControlMain, "Firma");
                var differing = Enumerable.Range(0, withAmpersand.Width).Sum(x => Enumerable.Range(0, withAmpersand.Height).Count(y => withAmpersand.GetPixel(x, y) != withSpaces.GetPixel(x, y)));
                Assert.True(differing > 15, differing + " pixels differ");
            });
        }

        // The first row's cell under the column header, as the grid draws it.
        private static System.Drawing.Bitmap FirstRowCell(DevExpress.XtraGrid.GridControl grid, string header)
        {
            var table = ControlOf<DataGridView>(grid);
            var bounds = table.GetCellDisplayRectangle(table.Columns.Cast<DataGridViewColumn>().Single(c => c.HeaderText == header).Index, 0, false);
            using (var all = new System.Drawing.Bitmap(table.Width, table.Height))
            {
                table.DrawToBitmap(all, new System.Drawing.Rectangle(System.Drawing.Point.Empty, table.Size));
                return all.Clone(bounds, all.PixelFormat);
            }
        }

        // The view's own controls as the user reaches them: the search box of its quick-access toolbar and
        // the grid under the main view.
        private static T ControlOf<T>(Control parent) where T : Control =>
            parent.Controls.Cast<Control>().Select(c => c as T ?? ControlOf<T>(c)).FirstOrDefault(c => c != null);

        private static void DoubleClickFirstRow(DevExpress.XtraGrid.GridControl grid) =>
            typeof(DataGridView).GetMethod("OnCellDoubleClick", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic)
                .Invoke(ControlOf<DataGridView>(grid), new object[] { new DataGridViewCellEventArgs(1, 0) });

        [Fact]
        public void ContactsViewSearchBoxFiltersAndADoubleClickOpensTheContact()
        {
            AddContact("Erika", "Dorn", "Dorn GmbH");
            AddContact("Hans", "Beispiel", "Beispiel AG");
            var form = Shown<ViewsForm>(() => FormConnector.GetInstance().ShowContactsForm());
            UiThread.Until(() => form.IsShown ? "" : null);
            UiThread.Run(() =>
            {
                // The saved (here: the standard) view gives the columns their captions.
                Assert.Equal("Firma", form.GridViewMain.Columns.ColumnByFieldName("CompanyName").Caption);
                var search = ControlOf<DevExpress.XtraEditors.SearchControl>(form.RibbonControl1);
                search.MaskBox.Text = "Dorn";
                Assert.Equal(1, form.GridViewMain.DataRowCount);
                Assert.Equal("Dorn", ((XPOContact)form.GridViewMain.GetRow(0)).LastName);
                DoubleClickFirstRow(form.GridControlMain);
            });
            var contactForm = UiThread.Until(() => Application.OpenForms.OfType<ContactForm>().FirstOrDefault());
            Assert.Equal("Dorn GmbH", UiThread.Run(() => contactForm.ContactItem.CompanyName));
            // The preview shows the focused contact.
            UiThread.Until(() => form.PreviewControl1.RichEditControl1.Text.Contains("Dorn GmbH") ? "" : null);
        }

        [Fact]
        public void ContactsViewRefreshListsAContactMadeInOutlookMeanwhile()
        {
            AddContact("Erika", "Mustermann", "Muster GmbH");
            var form = Shown<ViewsForm>(() => FormConnector.GetInstance().ShowContactsForm());
            UiThread.Until(() => form.IsShown ? "" : null);
            // Made in Outlook while the view is open: the index doesn't hold it yet.
            var made = (Microsoft.Office.Interop.Outlook.ContactItem)new Microsoft.Office.Interop.Outlook.Application().CreateItem(Microsoft.Office.Interop.Outlook.OlItemType.olContactItem);
            made.CompanyName = "Beispiel AG";
            made.FirstName = "Max";
            made.LastName = "Beispiel";
            made.Save();

            UiThread.Run(() => UserInput.Click(form, "Kontakte aktualisieren"));
            UiThread.NoDialog();
            UiThread.Run(() =>
            {
                object Cell(int row, string caption) => form.GridViewMain.GetRowCellValue(row, form.GridViewMain.Columns.Cast<DevExpress.XtraGrid.Columns.GridColumn>().Single(c => c.Caption == caption));
                // Each with its name in the "Name" column; the one made in Outlook filed under Outlook's default, "Last, First".
                Assert.Equal(new[] { "Beispiel AG Max Beispiel", "Muster GmbH Erika Mustermann" },
                    Enumerable.Range(0, form.GridViewMain.DataRowCount).Select(i => ((XPOContact)form.GridViewMain.GetRow(i)).CompanyName + " " + Cell(i, "Name")).OrderBy(c => c));
                Assert.Contains("Beispiel, Max", Enumerable.Range(0, form.GridViewMain.DataRowCount).Select(i => Cell(i, "Speichern unter")));
                Assert.Equal("Elemente: 2", form.BarStaticItemCount.Caption);
            });
        }

        [Fact]
        public void ContactsViewPreviewShowsTheFocusedContactFromTheStart()
        {
            AddContact("Erika", "Mustermann", "Muster GmbH");
            var form = Shown<ViewsForm>(() => FormConnector.GetInstance().ShowContactsForm());
            UiThread.Until(() => form.PreviewControl1.RichEditControl1.Text.Contains("Muster GmbH") ? "" : null);
            // The collapsed panel slides in, as a click on its caption does, and still shows the focused contact.
            UiThread.Run(() =>
            {
                form.DockPanelPreview.ShowSliding();
                Assert.Contains("Muster GmbH", form.PreviewControl1.RichEditControl1.Text);
            });
        }

        [Fact]
        public void ContactsViewSavedAsANewViewAndRenamedIsKeptUnderItsNewName()
        {
            // The configuration's views folder; a user without master-data rights: his views go to his own list there.
            Directory.CreateDirectory(Core.Common.PublicViewsPath);
            Core.Common.MDB.GetUserFromName(Core.Common.Benutzer).MasterDataUser = false;
            // The list remembers its last view for the next opening: that of the other tests.
            var lastView = Forms.My.MySettingsProperty.Settings.Views_CurrentViewNameContacts;
            try
            {
                var form = Shown<ViewsForm>(() => FormConnector.GetInstance().ShowContactsForm());
                // The name typed into the program's input box and confirmed.
                void Type(Action click, string title, string name)
                {
                    UiThread.Post(click);
                    var box = UiThread.Until(() => Application.OpenForms.Cast<Form>().FirstOrDefault(f => f.Text == title && f.Visible));
                    UiThread.Run(() =>
                    {
                        box.Controls.OfType<TextBox>().Single().Text = name;
                        box.Controls.OfType<Button>().Single(b => b.Text == "OK").PerformClick();
                    });
                    UiThread.Until(() => box.Visible ? null : "");
                    UiThread.NoDialog();
                }
                Type(() => form.cmdNeueAnsicht.PerformClick(), "Ansichten", "Kunden");
                // The user clicks the new view in his list.
                UiThread.Run(() => form.NavBarGroupAnsichtenUser.ItemLinks.Single(l => l.Caption == "Kunden").PerformClick());
                Type(() => form.cmdAnsichtUmbennen.PerformClick(), "Ansicht Kunden umbenennen", "Stammkunden");
                Assert.Equal("Stammkunden", UiThread.Run(() => form.NavBarControl1.SelectedLink.Item.Caption));
                var names = Views.LoadContactViewsUser().ViewList.Select(v => v.Name).ToList();
                Assert.Contains("Stammkunden", names);
                Assert.DoesNotContain("Kunden", names);
            }
            finally { Forms.My.MySettingsProperty.Settings.Views_CurrentViewNameContacts = lastView; }
        }

        [Fact]
        public void ResourcePlanningOpensFromTheContactsView()
        {
            // The user has the resource module, as the start finds it.
            Core.Common.ModulResources = true;
            try
            {
                var form = Shown<ViewsForm>(() => FormConnector.GetInstance().ShowContactsForm());
                UiThread.Run(() => UserInput.Click(form, "Ressourcen planen"));
                UiThread.Open<RessourcenPlanungForm>();
                UiThread.NoDialog();
            }
            finally { Core.Common.ModulResources = false; }
        }

        [Fact]
        public void SerialLetterFromTheContactsViewOpensTheMailMergeWithItsContacts()
        {
            AddContact("Erika", "Mustermann", "Muster GmbH");
            AddContact("Hans", "Beispiel", "Beispiel AG");
            // Word templates with merge fields in the configured template folder: a .dotx (made with the Open XML SDK, as a
            // word processor writes one) and an RTF letter.
            var templates = Core.Common.OIConfig.Documents.TemplatePath = Directory.CreateDirectory(Path.Combine(_dir, "Vorlagen")).FullName;
            File.Copy(Path.Combine(TestPaths.Root, "tests", "Elledex.Tests", "Rundbrief.dotx"), Path.Combine(templates, "Rundbrief.dotx"));
            File.WriteAllText(Path.Combine(templates, "Gruss.rtf"), @"{\rtf1\ansi\ansicpg1252\deff0{\fonttbl{\f0\fswiss Arial;}}\f0\fs22 Liebe/r "
                + @"{\field{\*\fldinst {\rtlch\insrsid1  MERGEFIELD FirstName }}{\fldrslt {\insrsid1 \'abFirstName\'bb}}},\par Gr\'fc\'dfe\par }");
            var views = UiThread.Run(() => ViewsFormController.ShowViewsForm(ViewsForm.ViewType.Contacts));
            UiThread.Until(() => views.IsShown ? "" : null);

            // In the serial-letter view the serial-letter menu offers the template; a click opens the mail
            // merge for the selected contacts.
            UiThread.Run(() => views.SetView("Seriendruck"));
            Assert.True(UiThread.Run(() => views.BarButtonItemMailMerge.Enabled));
            MailMergeForm Pick(string template) => Shown<MailMergeForm>(() =>
            {
                views.GridViewMain.SelectAll();
                views.PopupMenuTemplatesMailMerge.ItemLinks.Single(l => l.Item.Caption == template).Item.PerformClick();
            });
            var mailMerge = Pick("Gruss");
            Assert.Equal(new[] { "Beispiel", "Mustermann" }, UiThread.Run(() => mailMerge.XpCollectionContacts.Cast<XPOContact>().Select(c => c.LastName).OrderBy(n => n).ToList()));
            // The picked template's text is the letter in the form's editor, its merge fields as codes.
            Assert.Equal("Liebe/r { MERGEFIELD FirstName },\r\nGrüße\r\n", UiThread.Run(() => mailMerge.SnapControl1.Document.Text));
            UiThread.Run(() => mailMerge.Close());
            mailMerge = Pick("Rundbrief");
            Assert.Equal("Sehr geehrte/r { MERGEFIELD LastName \\* MERGEFORMAT },\r\nIhre { MERGEFIELD CompanyName } ist eingeladen.", UiThread.Run(() => mailMerge.SnapControl1.Document.Text));
            // The serial document is a Word document with each contact's letter.
            var letters = SaveMailMergeDocument(mailMerge, Path.Combine(_dir, "Rundbrief.docx"));
            Assert.Equal(new[] { "Sehr geehrte/r Mustermann,", "Ihre Muster GmbH ist eingeladen.", "", "Sehr geehrte/r Beispiel,", "Ihre Beispiel AG ist eingeladen." }, letters);
            // The rows found by the search box: the mail merge takes their contacts (#37).
            UiThread.Run(() => { mailMerge.Close(); views.GridViewMain.ApplyFindFilter("Beispiel"); });
            mailMerge = Pick("Gruss");
            Assert.Equal(new[] { "Beispiel" }, UiThread.Run(() => mailMerge.XpCollectionContacts.Cast<XPOContact>().Select(c => c.LastName).ToList()));
        }

        /// <summary>"Seriendokument erstellen" clicked, the document saved as the user names it; its paragraphs' text.</summary>
        static string[] SaveMailMergeDocument(MailMergeForm mailMerge, string document)
        {
            UiThread.Post(() => UserInput.Click(mailMerge, "Seriendokument erstellen"));
            var save = UiThread.Until(() => Application.OpenForms.Cast<Form>().FirstOrDefault(f => f.GetType().Name == "DialogForm" && f.Visible));
            UiThread.Run(() =>
            {
                save.Controls.OfType<ComboBox>().Single(c => c.Text == "Serienbrief.docx").Text = document;
                save.Controls.OfType<Button>().Single(b => b.Text == "Save").PerformClick();
            });
            UiThread.Until(() => mailMerge.MemoEdit1.Text.Contains("Seriendokument gespeichert") ? "" : null);
            UiThread.NoDialog();
            using (var zip = ZipFile.OpenRead(document))
            {
                XNamespace w = "http://schemas.openxmlformats.org/wordprocessingml/2006/main";
                return XDocument.Load(zip.GetEntry("word/document.xml").Open()).Descendants(w + "p").Select(p => string.Concat(p.Descendants(w + "t").Select(t => t.Value))).ToArray();
            }
        }

        [Fact]
        public void MasterDataRowAddedAndSavedToTheMasterDataFile()
        {
            // A Views folder with a dashboard file beside the configuration (the screen lists the view files).
            Directory.CreateDirectory(Path.Combine(_dir, "Views"));
            File.WriteAllText(Path.Combine(_dir, "Views", "Dashboard.xml"), "<Dashboard />");
            // Two kinds of pictures in the Pictures folder beside it: the users' picture list offers both.
            Directory.CreateDirectory(Path.Combine(_dir, "Pictures"));
            File.WriteAllText(Path.Combine(_dir, "Pictures", "Foto.jpg"), "");
            File.WriteAllText(Path.Combine(_dir, "Pictures", "Logo.png"), "");
            // Index 1 named "Projekt" in the configuration: its table is the ribbon's "Projekt".
            Core.Common.OIConfig.Documents.Index.Single(i => i.Index == 1).Name = "Projekt";
            var form = Shown<MasterDataForm>(() => FormConnector.GetInstance().ShowMDB());
            Assert.Equal(new[] { "Foto.jpg", "Logo.png" }, form.RepositoryItemComboBoxPicture.Items.Cast<string>());
            Func<string[]> headers = () => form.MasterDataGridControl.Controls.OfType<DataGridView>().Single().Columns.Cast<DataGridViewColumn>().Where(c => c.Visible).Select(c => c.HeaderText).ToArray();

            // The first table shows on opening with its own columns: the users, the user's short sign typed in. Tätigkeiten: a
            // new row, its name and cost typed into its cells, saved.
            UiThread.Run(() =>
            {
                UserInput.TypeCell(form.MasterDataGridControl, "Kurzzeichen", "EM");
                UserInput.TickCell(form.MasterDataGridControl, "ElledexTime");
                UserInput.Click(form, "Tätigkeiten");
                UserInput.Click(form, "Neu hinzufügen");
                UserInput.TypeCell(form.MasterDataGridControl, "Name", "Montage");
                UserInput.TypeCell(form.MasterDataGridControl, "Kostensatz", "45");
                UserInput.Click(form, "Speichern");
            });
            UiThread.NoDialog();
            // Each further table shows its own columns, none of the table shown before (nor of an index without a name).
            UiThread.Run(() =>
            {
                UserInput.Click(form, "Betreff");
                Assert.Contains("Vorlage", headers());
                Assert.Contains("Projekt (Auswahl)", headers());
                Assert.DoesNotContain("Kostensatz", headers());
                Assert.DoesNotContain("Index2.SelectionString", headers());
                UserInput.Click(form, "Projekt");
                Assert.Contains("Timer starten", headers());
                Assert.DoesNotContain("Vorlage", headers());
                Assert.DoesNotContain("Projekt (Auswahl)", headers());
                UserInput.Click(form, "Status");
                Assert.Equal(new[] { "Name", "Beschreibung", "Status Outlook", "ID" }, headers());
                // A row typed on Status, its last one focused, then Benutzer, a table of fewer rows: its own rows, columns and title.
                UserInput.Click(form, "Neu hinzufügen");
                UserInput.TypeCell(form.MasterDataGridControl, "Name", "Abgerechnet");
                UserInput.Click(form, "Benutzer");
                Assert.Equal("Tabelle Benutzer", form.Text);
                Assert.Contains("Kurzzeichen", headers());
                Assert.DoesNotContain("Status Outlook", headers());
                Assert.Equal(1, form.MasterDataGridControl.Controls.OfType<DataGridView>().Single().Rows.Count);
                UserInput.Click(form, "Speichern");
            });

            var saved = MasterData.LoadMasterData(Core.Common.OIConfig.MasterDataPath);
            Assert.Contains(saved.States, s => s.Name == "Abgerechnet");
            Assert.Equal(45m, saved.Workings.Single(w => w.Name == "Montage").Cost);
            Assert.Equal("EM", saved.Users.Single().ShortSign);
            Assert.True(saved.Users.Single().ElledexTime);
            // The trial the start checked stays in force (the contact form's status bar shows this text).
            Assert.Contains("für 5 User gültig bis", Core.Common.LicInfo.Text);
            // The window closes as the user closes it (not saving again), so FormConnector opens a new one next time.
            UiThread.Post(() => form.Close());
            UiThread.Answer(DialogResult.No);
        }

        [Fact]
        public void MasterDataIsReadAgainAfterAFailedConversion()
        {
            // No master data path, no old database and no local copy: the conversion fails and says so.
            var path = Core.Common.OIConfig.MasterDataPath;
            Core.Common.OIConfig.MasterDataPath = "";
            File.Delete(Path.Combine(Core.Common.LocalWorkingPath, "MasterData.xml"));
            Core.Common.MDB = null;
            UiThread.Post(() => Initializations.ReadMDB());
            UiThread.Answer(DialogResult.OK);
            // The first read ends only once its message is gone; a read before that returns at once.
            UiThread.Until(() => Application.OpenForms.Cast<Form>().Any(f => f.GetType().Name == "MessageBoxForm") ? null : "closed");
            // The path given again, the next read (as on closing the master data screen) loads the master data.
            Core.Common.OIConfig.MasterDataPath = path;
            UiThread.Run(() => Initializations.ReadMDB(0));
            Assert.Equal(Core.Common.Benutzer, Core.Common.MDB?.Users.Single().Name);
        }

        [Fact]
        public void MasterDataLinePastedIntoTheSelectedRows()
        {
            var form = Shown<MasterDataForm>(() => FormConnector.GetInstance().ShowMDB());
            UiThread.Run(() =>
            {
                // Positions: two rows selected, one copied line pasted with Ctrl+V fills both.
                UserInput.Click(form, "Position");
                var table = form.MasterDataGridControl.Controls.OfType<DataGridView>().Single();
                table.Rows[0].Selected = table.Rows[1].Selected = true;
                Clipboard.SetText("Vorstand");
                typeof(DataGridView).GetMethod("OnKeyDown", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic)
                    .Invoke(table, new object[] { new KeyEventArgs(Keys.Control | Keys.V) });
                Assert.Equal(new[] { "Vorstand", "Vorstand" }, form.MasterData.JobTitle.Take(2).Select(j => j.Name));
            });
            UiThread.Post(() => form.Close());
            UiThread.Answer(DialogResult.No);
        }

        [Fact]
        public void BulkChangeOfTheFilteredContactsSetsTheirIndex()
        {
            // Index 1 named "Projekt" in the configuration, "Projekt A" one of its master data values.
            Core.Common.OIConfig.Documents.Index.Single(i => i.Index == 1).Name = "Projekt";
            Core.Common.MDB.Index1.Add(new MasterData.Index { Name = "Projekt A" });
            Core.Common.MDB.Categories.Add(new MasterData.Category { Name = "Kunde" });
            // The categories module as the start finds it in the trial's licence.
            Core.Common.ModulCategories = Core.Common.LicInfo.ModulCategories;
            AddContact("Erika", "Mustermann", "Muster GmbH", categories: "Kunde;Lieferant;Partner");
            AddContact("Hans", "Beispiel", "Beispiel AG");
            var views = UiThread.Run(() => ViewsFormController.ShowViewsForm(ViewsForm.ViewType.Contacts));
            var closed = false;
            UiThread.Post(() =>
            {
                views.GridViewMain.ApplyFindFilter("Muster");
                views.BarButtonItemChangeFilteredContacts.PerformClick();
                closed = true;
            });

            // In the change dialog: "Projekt A" picked for the index, start (its question is answered).
            var changer = UiThread.Open<ItemChangerForm>();
            UiThread.Run(() => UserInput.Type(changer.LayoutControl1, "Projekt:", "Projekt A"));
            // "Kunde" picked in the categories dialog to be removed: the contact's other categories stay as they were.
            UiThread.Post(() => UserInput.Click(changer, "Kategorien entfernen"));
            var categories = UiThread.Open<CategoriesForm>();
            UiThread.Run(() =>
            {
                CheckedListBox list = categories.Controls.OfType<DevExpress.XtraEditors.CheckedListBoxControl>().Single();
                list.SetItemChecked(list.Items.Cast<object>().ToList().FindIndex(i => i.ToString() == "Kunde"), true);
                categories.AcceptButton.PerformClick();
            });
            // The changes start once the dialog has handed its categories over.
            UiThread.Until(() => categories.Visible ? null : "");
            UiThread.Post(() => UserInput.Click(changer, "Änderungen ausführen"));
            UiThread.Answer(DialogResult.Yes);
            UiThread.Until(() => closed ? "" : null);

            ContactItem Contact(string filter) => UiThread.Run(() =>
            {
                views.GridViewMain.ApplyFindFilter(filter);
                return Elledex.Core.OutlookHelper.OutlookController.GetContactItemFromOlContact(((XPOContact)views.GridViewMain.GetRow(0)).EntryID, null);
            });
            Assert.Equal("Projekt A", Contact("Muster").Index.Index1);
            Assert.Equal("Lieferant;Partner", Contact("Muster").Categories);
            Assert.Null(Contact("Beispiel").Index.Index1);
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
            UiThread.Run(() => UserInput.Type((DevExpress.XtraLayout.LayoutControl)mailMerge.Controls.Find("LayoutControlOptions", true).Single(), "Betreff", "Einladung"));
            UiThread.Post(() => UserInput.Click(mailMerge, "Serienmail senden"));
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
        public void MailMergeDocumentHoldsEachContactsLetterWhereTheUserSavesIt()
        {
            // A mail-merge template in the templates' "Serienmail" folder.
            Core.Common.OIConfig.Documents.TemplatePath = Directory.CreateDirectory(Path.Combine(_dir, "Vorlagen", "Serienmail")).Parent.FullName;
            File.WriteAllText(Path.Combine(_dir, "Vorlagen", "Serienmail", "Einladung.snx"), "Liebe/r {SNTEXT \"FirstName\"}");
            AddContact("Erika", "Mustermann", "Muster GmbH");
            AddContact("Hans", "Beispiel", "Beispiel AG");
            var views = UiThread.Run(() => ViewsFormController.ShowViewsForm(ViewsForm.ViewType.Contacts));
            var mailMerge = Shown<MailMergeForm>(() =>
            {
                views.GridViewMain.SelectAll();
                views.BarButtonItemStartMailMerge.PerformClick();
            });
            // At its opening size the letter's editor and the log show more than one line.
            Assert.True(UiThread.Run(() => mailMerge.SnapControl1.Controls[0].Height > 100 && mailMerge.MemoEdit1.Controls[0].Height > 100));

            // The template picked in "Serienvorlagen", the document made and saved as the user names it.
            UiThread.Run(() => UserInput.Click(mailMerge, "Einladung"));
            var letters = SaveMailMergeDocument(mailMerge, Path.Combine(_dir, "Einladung.docx"));
            Assert.Equal(new[] { "Liebe/r Erika", "Liebe/r Hans" }, letters.Where(l => l != "").OrderBy(l => l));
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
        public void AppointmentsViewShowsEachAppointmentsFieldsAndMarksThem()
        {
            var calendar = _session.GetDefaultFolder(rdoDefaultFolders.olFolderCalendar);
            foreach (var subject in new[] { "Beratung Muster GmbH", "Workshop code grün" })
            {
                var appointment = (RDOAppointmentItem)calendar.Items.Add("IPM.Appointment");
                appointment.Subject = subject;
                appointment.Start = DateTime.Today.AddHours(10);
                appointment.End = DateTime.Today.AddHours(11);
                appointment.Save();
            }
            // As after the program's start, the appointments table is filled (on a task) before the view opens.
            Core.Common.LoadTblAppointments();
            for (int i = 0; i < 200 && (Core.Common.flagAppointmentsTableIsFilling || Core.Common.TblAppointments.Rows.Count < 2); i++) System.Threading.Thread.Sleep(100);

            var form = Shown<AppointmentViewsForm>(() => FormConnector.GetInstance().ShowAppointmentsForm());
            UiThread.Until(() => form.GridViewTermine.RowCount < 2 ? null : "");
            string Status(string subject) => Convert.ToString(calendar.Items.Cast<RDOMail>().Single(m => m.Subject == subject).UserProperties.Find("TerminAbrechnungsStatus")?.Value);
            UiThread.Run(() =>
            {
                // Each row holds its appointment's fields (Betreff is hidden in the view's layout) and shows its start, and the cost columns (computed from other computed columns) show.
                var grid = ControlOf<DataGridView>(form.GridControlAppointment);
                var shown = Enumerable.Range(0, form.GridViewTermine.RowCount).Select(i => Convert.ToString(form.GridViewTermine.GetRowCellValue(i, "Subject"))).ToList();
                Assert.All(grid.Rows.Cast<DataGridViewRow>(), r => Assert.Contains("10:00", Convert.ToString(r.Cells.Cast<DataGridViewCell>().First(c => c.OwningColumn.DataPropertyName == "Start").FormattedValue)));
                Assert.Equal(new[] { "Beratung Muster GmbH", "Workshop code grün" }, shown.OrderBy(x => x));
                Assert.All(grid.Rows.Cast<DataGridViewRow>(), r => Assert.NotNull(r.Cells.Cast<DataGridViewCell>().First(c => c.OwningColumn.DataPropertyName == "colKosten").FormattedValue));

                // "Auf Abgerechnet setzen" marks the selected appointment.
                var row = shown.IndexOf("Beratung Muster GmbH");
                form.GridViewTermine.FocusedRowHandle = row;
                form.GridViewTermine.SelectRow(row);
                form.BarButtonItemMarkAbgerechnetDropDown.PerformClick();
            });
            UiThread.Until(() => Status("Beratung Muster GmbH") == "Abgerechnet" ? "" : null);
            Assert.Equal("", Status("Workshop code grün"));

            // A forced run over the list sets an appointment whose subject says "code grün" to CODE_GRAU.
            UiThread.Run(() => typeof(AppointmentViewsForm).GetMethod("MarkAppointments", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic)
                .Invoke(form, new object[] { Elledex.Enums.TerminAbrechnungsStatus.Freigegeben, true }));
            UiThread.Until(() => Status("Workshop code grün") == "CODE_GRAU" ? "" : null);
            Assert.Equal("Freigegeben", Status("Beratung Muster GmbH"));

            // "Import Termine" while a fill runs also reads the appointments older than the indexed months, once that fill has ended.
            Core.Common.OIConfig.AppointmentMonthsToIndex = 12;
            var old = (RDOAppointmentItem)calendar.Items.Add("IPM.Appointment");
            old.Subject = "Altes Angebot";
            old.Start = DateTime.Today.AddYears(-3).AddHours(10);
            old.End = old.Start.AddHours(1);
            old.Save();
            Core.Common.LoadTblAppointments();
            UiThread.Run(() => form.BarButtonItemImportAppointments.PerformClick());
            for (int i = 0; i < 200 && (Core.Common.flagAppointmentsTableIsFilling || Core.Common.TblAppointments.Rows.Count < 3); i++) System.Threading.Thread.Sleep(100);
            lock (Core.Common.TblAppointments) Assert.Contains(Core.Common.TblAppointments, r => r.Subject == "Altes Angebot");
            UiThread.NoDialog();
        }

        [Fact]
        public void AppointmentsReportSavedFromItsPreviewWithNoFilterListsTheAppointmentsNotBilled()
        {
            // A report layout in the appointments' reports folder beside the configuration, and an appointment listed.
            Core.Common.OIConfig.ConfigPath = Path.Combine(_dir, "Outlook Elledex Config.xml");
            Core.Common.SetPublicPathMembers();
            Directory.CreateDirectory(Core.Common.PublicReportsPathAppointment);
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Reports", "Appointments", "OI-Stundennachweis.repx"), Path.Combine(Core.Common.PublicReportsPathAppointment, "Stunden.repx"), true);
            var appointment = (RDOAppointmentItem)_session.GetDefaultFolder(rdoDefaultFolders.olFolderCalendar).Items.Add("IPM.Appointment");
            appointment.Subject = "Beratung Muster GmbH";
            appointment.Start = DateTime.Today.AddHours(10);
            appointment.End = DateTime.Today.AddHours(11);
            appointment.Save();
            Core.Common.LoadTblAppointments();
            for (int i = 0; i < 200 && (Core.Common.flagAppointmentsTableIsFilling || Core.Common.TblAppointments.Rows.Count < 1); i++) System.Threading.Thread.Sleep(100);
            // Behind the licence: its time module, which gives the view its "Auswertung".
            Core.Common.ModulElledexTime = true;
            try
            {
                var form = Shown<AppointmentViewsForm>(() => FormConnector.GetInstance().ShowAppointmentsForm());
                UiThread.Until(() => form.GridViewTermine.RowCount < 1 ? null : "");
                // "Auswertung" with the layout picked, no filter set in the list; saved from the preview, and with no
                // activity to the appointment the user keeps it out of the import folder.
                UiThread.Post(() => form.PopupmenuSelectReport.ItemLinks.Cast<DevExpress.XtraBars.BarItemLink>().Single(l => l.Item.Caption == "Stunden.repx").Item.PerformClick());
                // The preview tells that it shows the report picked.
                UiThread.Answer(DialogResult.OK);
                var designer = UiThread.Open<ReportDesignerForm>();
                UiThread.Post(() => UserInput.Click(designer, "In Vorgang speichern"));
                UiThread.Answer(DialogResult.No);
                // The list then shows the appointments not billed, and says so.
                Assert.Contains("übersprungen und nun angezeigt", UiThread.Until(() => UiThread.CloseDialogs().FirstOrDefault()));
                Assert.Equal("[TerminAbrechnungsStatus] != 'Abgerechnet'", UiThread.Run(() => form.GridViewTermine.ActiveFilterString));
                UiThread.NoDialog();
            }
            finally { Core.Common.ModulElledexTime = false; }
        }

        [Fact]
        public void TasksViewListsTheIndexedActivities()
        {
            // An activity saved as the program saves one, taken into the index as the add-in reports a changed item.
            var task = ActivityFormController.CreateActivityItem(Core.Common.OIConfig.Outlook.Vorgang.FolderPath);
            task.Subject = "Angebot Muster GmbH";
            Elledex.Core.OutlookHelper.OutlookController.SaveActivityItem(task);
            Indexer.AddItemToRefresh(task.EntryID);
            for (int i = 0; i < 40 && new DevExpress.Xpo.XPQuery<XPOActivity>(new DevExpress.Xpo.UnitOfWork()).All(a => a.EntryID != task.EntryID); i++)
                System.Threading.Thread.Sleep(500);

            var form = Shown<ViewsForm>(() => FormConnector.GetInstance().ShowActivitiesForm());
            UiThread.Until(() => form.GridViewMain.RowCount == 0 ? null : "");
            UiThread.Run(() =>
            {
                Assert.Equal(ViewsForm.ViewType.Tasks, form.FormViewType);
                Assert.Equal("Angebot Muster GmbH", ((XPOActivity)form.GridViewMain.GetRow(0)).Subject);
                // A double click on the row opens the activity.
                DoubleClickFirstRow(form.GridControlMain);
            });
            var activityForm = UiThread.Open<ActivityForm>();
            Assert.Equal(task.EntryID, UiThread.Run(() => ((ActivityItem)activityForm.Tag).EntryID));
            UiThread.NoDialog();
        }
    }
}
