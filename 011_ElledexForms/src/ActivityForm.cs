/*
 * A ribbon form that edits one ActivityItem: the item's fields are bound to editors, its entries
 * are shown as a list of titles, its contact fills read-only boxes, and saving hands the item to
 * OutlookController. The static Create methods build the form and set ActivityItem, whose setter
 * runs BindItem. BindItem starts the item's edit tracking, so a save writes what changed since the
 * last bind or save. Ticking Erledigt sets the status through the item's PropertyChanged event,
 * and links or documents added from outside go into the entries and rebind the form.
 */
using System;
using System.Linq;
using System.Threading.Tasks;
using System.Windows.Forms;
using DevExpress.XtraBars;
using DevExpress.XtraEditors;
using DevExpress.XtraLayout;
using Elledex.Core;
using static Elledex.Core.Configuration.Config.OutlookConfig;
using Elledex.Core.Items;
using Elledex.Core.OutlookHelper;

namespace Elledex.Forms
{
    /// <summary>
    /// The activity editor that FormConnector, ActivityFormController and the views open: subject, dates,
    /// state, categories and entries of one ActivityItem, saved back to its Outlook task.
    /// </summary>
    public partial class ActivityForm : DevExpress.XtraBars.Ribbon.RibbonForm
    {
        /// <summary>
        /// Holds components registered with it, such as the DockManager, and is disposed in
        /// Dispose.
        /// </summary>
        private System.ComponentModel.IContainer components;
        private ActivityItem _ActivityItem;

        internal DevExpress.Utils.ImageCollection imageCollection1;
        internal DevExpress.XtraBars.Ribbon.RibbonControl RibbonControl1;
        internal DevExpress.XtraBars.Ribbon.RibbonPage RibbonPageActivity;
        internal DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroupActions;
        internal BarButtonItem BarButtonItemSave;
        internal BarButtonItem BarButtonItemSaveAndClose;
        internal LayoutControl LayoutControl1;
        internal TextEdit SubjectTextEdit;
        internal DateEdit StartDateDateEdit;
        internal DateEdit DueDateDateEdit;
        internal CheckEdit CompleteCheckEdit;
        internal TextEdit CategoriesTextEdit;
        internal ListBoxControl ActivityEntriesListBoxControl;
        internal TextEdit ContactCompanyTextEdit;
        internal TextEdit ContactNameTextEdit;
        internal TextEdit ContactPhoneTextEdit;
        internal TextEdit ContactEmailTextEdit;

        public ActivityForm() : this(false)
        {
        }

        /// <summary>
        /// IsCustomize is set here and can't change afterwards.
        /// </summary>
        public ActivityForm(bool customize)
        {
            IsCustomize = customize;
            InitializeComponent();
        }

        /// <summary>
        /// Kept apart from ActivityItem.EntryID: Create fills it from the item or from the entry ID
        /// asked for, and SaveItem copies the item's ID back after a save.
        /// </summary>
        public string EntryID { get; set; }

        public bool IsCustomize { get; }

        /// <summary>
        /// Setting an item, even the same one again, rebinds the whole form.
        /// </summary>
        public ActivityItem ActivityItem
        {
            get => _ActivityItem;
            set
            {
                _ActivityItem = value;
                BindItem();
            }
        }

        /// <summary>Opens the activity with this entry ID (a new one when it is empty), away from the caller's thread.</summary>
        public static async Task<ActivityForm> Create(string entryID, object item = null, string storeID = null)
        {
            // An item passed in that is an ActivityItem is used as it is; otherwise a non-empty
            // entryID loads the Outlook task on a pool thread.
            var activityItem = item as ActivityItem;
            if (activityItem is null && !string.IsNullOrEmpty(entryID))
            {
                activityItem = await Task.Run(() => OutlookController.GetActivityItemFromOlTask(entryID, null, true, storeID));
            }
            // The form is built after the await, on the captured context, so a call from the UI
            // thread creates it there. Example: Create("") skips the load and edits a new, empty
            // ActivityItem.
            return Create(activityItem, entryID);
        }

        /// <summary>A new activity in a folder the user picks.</summary>
        public static ActivityForm Create()
        {
            return Create(ActivityFormController.CreateActivityItem(), null);
        }

        private static ActivityForm Create(ActivityItem activityItem, string entryID)
        {
            // An item with its own EntryID wins; otherwise the entry ID asked for is kept, and a
            // null item becomes a new ActivityItem, so ActivityItem is never null after Create.
            return new ActivityForm
            {
                EntryID = string.IsNullOrEmpty(activityItem?.EntryID) ? entryID : activityItem.EntryID,
                ActivityItem = activityItem ?? new ActivityItem()
            };
        }

        /// <summary>
        /// ActivityItem must be set, as Create does; on a form built with the constructor alone it
        /// is null, and this throws.
        /// </summary>
        public void SetContactItem(ContactItem contactItem)
        {
            ActivityItem.ContactItem = contactItem;
            ShowContact();
        }

        /// <summary>The activity's contact: its company, name, phone and e-mail address.</summary>
        private void ShowContact()
        {
            // Each step is null-safe: without an item, contact or phone numbers, the boxes are
            // cleared.
            var contact = _ActivityItem?.ContactItem;
            ContactCompanyTextEdit.EditValue = contact?.CompanyName;
            ContactNameTextEdit.EditValue = contact?.FullName;
            ContactPhoneTextEdit.EditValue = contact?.ContactTelephonePhoneNumbers?.BusinessTelephoneNumber;
            ContactEmailTextEdit.EditValue = contact?.Email1Address;
        }

        /// <summary>Adds a web page to the activity's entries as a link, titled as the page.</summary>
        public void AddLinkToActivities(string url, string title)
        {
            // The entries list holds a snapshot of strings, so the new link shows only because
            // BindItem rebuilds it.
            ActivityEntry entry = ActivityItem.ActivityEntries.AddNewLink(url);
            entry.Subject = title;
            BindItem();
        }

        /// <summary>Files a document with the activity (moved with fileMove, else copied) and adds it to its entries; a subject given replaces the file name.</summary>
        public void AddDocumentToActivities(string path, bool fileMove, string subject = null, string oiContactID = null)
        {
            // The document is filed first, and the entry is made from what FileDocument returns,
            // with no direction.
            ActivityEntry entry = ActivityItem.ActivityEntries.AddNewDocument(ActivityEntry.ActivityEntryDirectionType.None, ActivityFormController.FileDocument(ActivityItem, path, fileMove, subject));
            if (!string.IsNullOrEmpty(subject)) entry.Subject = subject;
            if (!string.IsNullOrEmpty(oiContactID)) entry.OIContactID = oiContactID;
            BindItem();
        }

        /// <summary>The preview's save button: saves the activity with its entries (the text names the save).</summary>
        public void SaveFileTransaction(string comment) => SaveItem();

        public bool SaveItem()
        {
            // Lets the focused editor finish and push its value into the item before the item is
            // saved.
            Validate();
            // A new activity writes all its fields; a stored one those edited since it was opened.
            OutlookController.SaveActivityItem(ActivityItem, string.IsNullOrEmpty(ActivityItem.EntryID));
            // A new activity has its EntryID only after the save, so the form's EntryID is updated
            // here.
            EntryID = ActivityItem.EntryID;
            ShowTitle();
            // Edit tracking restarts, so the next save writes only later edits.
            ActivityItem.BeginEdit();
            // Returns true once SaveActivityItem returns; if that throws, the exception leaves
            // here, and Save and Close keeps the form open.
            return true;
        }

        /// <summary>The window is titled with the activity's subject ("Vorgang" while it has none).</summary>
        private void ShowTitle() => Text = string.IsNullOrEmpty(_ActivityItem.Subject) ? "Vorgang" : _ActivityItem.Subject;

        private void BindItem()
        {
            // Does nothing for a null item, or while InitializeComponent hasn't made the editors
            // yet.
            if (_ActivityItem is null || SubjectTextEdit is null) return;
            ShowTitle();
            // The open activity forms are found by the item in their Tag (ActivityExtension.FindActivityForm).
            Tag = _ActivityItem;
            // Edits are recorded from here on, so that a save writes what changed.
            _ActivityItem.BeginEdit();
            // Removing first keeps a single handler however often the form rebinds the same item.
            _ActivityItem.PropertyChanged -= ActivityItem_PropertyChanged;
            _ActivityItem.PropertyChanged += ActivityItem_PropertyChanged;
            foreach (Control control in new Control[] { SubjectTextEdit, StartDateDateEdit, DueDateDateEdit, CompleteCheckEdit, CategoriesTextEdit })
            {
                // Cleared because a second binding to EditValue on the same control throws
                // ArgumentException.
                control.DataBindings.Clear();
            }
            // Formatting is on, and each binding writes to the item on every change, so ticking
            // Erledigt raises PropertyChanged for Complete at once.
            SubjectTextEdit.DataBindings.Add("EditValue", _ActivityItem, "Subject", true, DataSourceUpdateMode.OnPropertyChanged);
            StartDateDateEdit.DataBindings.Add("EditValue", _ActivityItem, "StartDate", true, DataSourceUpdateMode.OnPropertyChanged);
            DueDateDateEdit.DataBindings.Add("EditValue", _ActivityItem, "DueDate", true, DataSourceUpdateMode.OnPropertyChanged);
            CompleteCheckEdit.DataBindings.Add("EditValue", _ActivityItem, "Complete", true, DataSourceUpdateMode.OnPropertyChanged);
            CategoriesTextEdit.DataBindings.Add("EditValue", _ActivityItem, "Categories", true, DataSourceUpdateMode.OnPropertyChanged);
            // Each entry shows its subject, else its text, else its file name, and "" when it has
            // none of these; a null entry collection leaves the list empty.
            ActivityEntriesListBoxControl.DataSource = _ActivityItem.ActivityEntries?.Select(a => a.Subject ?? a.Text ?? System.IO.Path.GetFileName(a.FilePath ?? "")).ToList();
            // VerteilerControl1 comes from InitializeVerteiler, which InitializeComponent runs
            // before any item can be bound.
            VerteilerControl1.Activity = _ActivityItem;
            ShowContact();
        }

        /// <summary>"Erledigt" ticked gives the activity the done status, its date and 100 % (SetStatusComplete); unticked, SetStatusUnComplete.</summary>
        private void ActivityItem_PropertyChanged(object sender, System.ComponentModel.PropertyChangedEventArgs e)
        {
            // Only changes of Complete act; the sender is the item that raised the event.
            if (e.PropertyName != nameof(ActivityItem.Complete)) return;
            var item = (ActivityItem)sender;
            if (item.Complete) ActivityExtension.SetStatusComplete(item);
            else ActivityExtension.SetStatusUnComplete(item);
        }

        private void BarButtonItemSave_ItemClick(object sender, ItemClickEventArgs e)
        {
            SaveItem();
        }

        private void BarButtonItemSaveAndClose_ItemClick(object sender, ItemClickEventArgs e)
        {
            // Closes only when SaveItem returns true.
            if (SaveItem()) Close();
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing) components?.Dispose();
            base.Dispose(disposing);
        }

        /// <summary>
        /// Order matters: the mail button needs the ribbon and its group made first, and
        /// InitializeVerteiler needs the components container. The Save and Close link is added
        /// before Save, so it comes first in the group, and the layout is added before the ribbon
        /// so that its fill docking takes the space left below it.
        /// </summary>
        private void InitializeComponent()
        {
            components = new System.ComponentModel.Container();
            imageCollection1 = new DevExpress.Utils.ImageCollection();
            imageCollection1.Images.Add(new System.Drawing.Bitmap(16, 16));
            imageCollection1.Images.Add(new System.Drawing.Bitmap(16, 16));
            RibbonControl1 = new DevExpress.XtraBars.Ribbon.RibbonControl();
            RibbonPageActivity = new DevExpress.XtraBars.Ribbon.RibbonPage { Text = "Vorgang" };
            RibbonPageGroupActions = new DevExpress.XtraBars.Ribbon.RibbonPageGroup { Text = "Aktionen" };
            BarButtonItemSave = new BarButtonItem { Caption = "Speichern" };
            BarButtonItemSaveAndClose = new BarButtonItem { Caption = "Speichern && Schließen" };
            LayoutControl1 = new LayoutControl { Dock = DockStyle.Fill };
            SubjectTextEdit = new TextEdit();
            StartDateDateEdit = new DateEdit();
            DueDateDateEdit = new DateEdit();
            CompleteCheckEdit = new CheckEdit { Text = "Erledigt" };
            CategoriesTextEdit = new TextEdit();
            ActivityEntriesListBoxControl = new ListBoxControl();
            ContactCompanyTextEdit = new TextEdit();
            ContactNameTextEdit = new TextEdit();
            ContactPhoneTextEdit = new TextEdit();
            ContactEmailTextEdit = new TextEdit();

            RibbonControl1.Items.Add(BarButtonItemSave);
            RibbonControl1.Items.Add(BarButtonItemSaveAndClose);
            RibbonPageGroupActions.ItemLinks.Add(BarButtonItemSaveAndClose);
            RibbonPageGroupActions.ItemLinks.Add(BarButtonItemSave);
            RibbonPageActivity.Groups.Add(RibbonPageGroupActions);
            RibbonControl1.Pages.Add(RibbonPageActivity);
            BarButtonItemSave.ItemClick += BarButtonItemSave_ItemClick;
            BarButtonItemSaveAndClose.ItemClick += BarButtonItemSaveAndClose_ItemClick;
            InitializeMailButton();

            var root = new LayoutControlGroup { TextVisible = false, GroupBordersVisible = false };
            LayoutControl1.Root = root;
            // The contact the activity was made for, shown above the activity's fields.
            var contactGroup = root.AddGroup("Kontakt");
            foreach (var (text, control) in new (string, TextEdit)[] { ("Firma", ContactCompanyTextEdit), ("Name", ContactNameTextEdit), ("Telefon", ContactPhoneTextEdit), ("E-Mail", ContactEmailTextEdit) })
            {
                control.ReadOnly = true;
                LayoutControl1.Controls.Add(control);
                contactGroup.AddItem(new LayoutControlItem { Text = text, Control = control });
            }
            var activityGroup = root.AddGroup("Vorgang");
            foreach (var (text, control) in new (string, Control)[] { ("Betreff", SubjectTextEdit), ("Beginn", StartDateDateEdit), ("Fällig", DueDateDateEdit), ("", CompleteCheckEdit), ("Kategorien", CategoriesTextEdit), ("Einträge", ActivityEntriesListBoxControl) })
            {
                LayoutControl1.Controls.Add(control);
                activityGroup.AddItem(new LayoutControlItem { Text = text, Control = control });
            }

            Controls.Add(LayoutControl1);
            Controls.Add(RibbonControl1);
            InitializeVerteiler();
            Ribbon = RibbonControl1;
            Name = "ActivityForm";
            // Tall enough for the activity's entries and, below them, the external recipients.
            ClientSize = new System.Drawing.Size(800, 720);
        }
    }
}
