// Stand-in for Outlook's items (Microsoft.Office.Interop.Outlook): mail, contact, task, appointment and
// journal items, their user properties, recipients and attachments, kept in the file mail store of
// stubs/Outlook.MailStore. Each property is stored under its Outlook name.
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using MailStore;

namespace Microsoft.Office.Interop.Outlook
{
    public abstract partial class OutlookItem
    {
        /// <summary>
        /// Any kind not listed here, mail included, is wrapped as a MailItem, whatever its message
        /// class.
        /// </summary>
        internal StoreItem item;
        internal OutlookItem(StoreItem item) { this.item = item; }

        internal static object Wrap(StoreItem item)
        {
            switch (item.Kind)
            {
                case ItemKind.Contact: return new ContactItem(item);
                case ItemKind.Task: return new TaskItem(item);
                case ItemKind.Appointment: return new AppointmentItem(item);
                case ItemKind.Journal: return new JournalItem(item);
                default: return new MailItem(item);
            }
        }

        protected T Get<T>(string name, T fallback = default(T)) => item.Get(name, fallback);
        /// <summary>Raised with a property's name when it is set (an item's PropertyChange event).</summary>
        protected event ItemEvents_10_PropertyChangeEventHandler PropertyChanged;
        protected void Set(string name, object value)
        {
            item[name] = value;
            PropertyChanged?.Invoke(name);
        }

        public string EntryID => item.EntryID;
        public bool Saved => item.Saved;
        public Application Application => new Application();
        public NameSpace Session => new NameSpace(Application);
        public object Parent => new Folder(item.Folder);
        public string MessageClass { get => Get<string>("MessageClass"); set => Set("MessageClass", value); }
        public string Subject { get => Get("Subject", ""); set => Set("Subject", value); }
        public string Body { get => Get("Body", ""); set => Set("Body", value); }
        public string Categories { get => Get("Categories", ""); set => Set("Categories", value); }
        public DateTime CreationTime => Get("CreationTime", DateTime.Now);
        public DateTime LastModificationTime => Get("LastModificationTime", DateTime.Now);
        public OlImportance Importance { get => (OlImportance)Get("Importance", 1); set => Set("Importance", (int)value); }
        public UserProperties UserProperties => new UserProperties(item);
        public Attachments Attachments => new Attachments(item);
        public PropertyAccessor PropertyAccessor => new PropertyAccessor(item);
        public string Mileage { get => Get<string>("Mileage"); set => Set("Mileage", value); }
        /// <summary>
        /// Gives the wrapper itself, where Outlook gives the item's underlying MAPI IUnknown
        /// object.
        /// </summary>
        public object MAPIOBJECT => this;
        public virtual void Save() { var added = item.EntryID == null; item.Save(); Items.RaiseSaved(item, added); }
        public void Delete() { item.Delete(); Items.RaiseRemoved(item); }
        public object Move(MAPIFolder destFldr) => Wrap(item.MoveTo(destFldr.folder));
        public object Copy() => Wrap(item.CopyTo(item.Folder));
        /// <summary>Shows the item in its window: it stands in the application's Inspectors until the window closes.</summary>
        public void Display(object modal = null) => GetInspector.Display(modal);
        public void Close(OlInspectorClose saveMode) { if (saveMode == OlInspectorClose.olSave) Save(); Inspectors.Open.Where(i => i.CurrentItem == this).ToList().ForEach(i => i.Close(OlInspectorClose.olDiscard)); }
        public Inspector GetInspector => Inspectors.Open.FirstOrDefault(i => i.CurrentItem == this) ?? new Inspector(this);

        /// <summary>
        /// Writes plain text of the subject and body whatever type is asked for, where Outlook
        /// saves a .msg file when no type is given.
        /// </summary>
        public void SaveAs(string path, object type = null) =>
            File.WriteAllText(path, "Subject: " + Subject + Environment.NewLine + Environment.NewLine + Body);
    }

    public delegate void ItemEvents_10_SendEventHandler(ref bool Cancel);
    public delegate void ItemEvents_10_PropertyChangeEventHandler(string Name);

    /// <summary>A mail's events: Send before it goes (Cancel keeps it), PropertyChange when a property is set.</summary>
    public interface ItemEvents_10_Event
    {
        event ItemEvents_10_SendEventHandler Send;
        event ItemEvents_10_PropertyChangeEventHandler PropertyChange;
    }

    public class MailItem : OutlookItem, ItemEvents_10_Event
    {
        internal MailItem(StoreItem item) : base(item) { }
        ItemEvents_10_SendEventHandler sendHandlers;
        event ItemEvents_10_SendEventHandler ItemEvents_10_Event.Send { add => sendHandlers += value; remove => sendHandlers -= value; }
        event ItemEvents_10_PropertyChangeEventHandler ItemEvents_10_Event.PropertyChange { add => PropertyChanged += value; remove => PropertyChanged -= value; }
        public string HTMLBody { get => Get("HTMLBody", ""); set => Set("HTMLBody", value); }
        public OlBodyFormat BodyFormat { get => (OlBodyFormat)Get("BodyFormat", 1); set => Set("BodyFormat", (int)value); }
        public string To { get => Get("To", ""); set => Set("To", value); }
        public string CC { get => Get("CC", ""); set => Set("CC", value); }
        public string BCC { get => Get("BCC", ""); set => Set("BCC", value); }
        public bool DeleteAfterSubmit { get => Get("DeleteAfterSubmit", false); set => Set("DeleteAfterSubmit", value); }
        public bool ReadReceiptRequested { get => Get("ReadReceiptRequested", false); set => Set("ReadReceiptRequested", value); }
        public string SentOnBehalfOfName { get => Get("SentOnBehalfOfName", ""); set => Set("SentOnBehalfOfName", value); }
        public string SenderName { get => Get("SenderName", ""); set => Set("SenderName", value); }
        public string SenderEmailAddress { get => Get("SenderEmailAddress", ""); set => Set("SenderEmailAddress", value); }
        public DateTime ReceivedTime { get => Get("ReceivedTime", CreationTime); set => Set("ReceivedTime", value); }
        public DateTime SentOn => Get("SentOn", CreationTime);
        public bool Sent => Get("Sent", false);
        public bool UnRead { get => Get("UnRead", false); set => Set("UnRead", value); }
        public Recipients Recipients => new Recipients(item);
        public Account SendUsingAccount { get; set; }
        public MAPIFolder SaveSentMessageFolder { get; set; }
        /// <summary>
        /// The prefixes are fixed to German Outlook's (AW:, WG:) whatever the language, and the
        /// body is copied unquoted, without Outlook's header of the original message.
        /// </summary>
        public MailItem Reply() => Answer("AW: ", SenderEmailAddress);
        /// <summary>
        /// Reply to all takes only the sender and the CC line; Outlook also adds the other To
        /// recipients.
        /// </summary>
        public MailItem ReplyAll() => Answer("AW: ", string.Join("; ", new[] { SenderEmailAddress, CC }.Where(s => s.Length > 0)));
        /// <summary>
        /// No attachments are carried over, unlike Outlook's Forward.
        /// </summary>
        public MailItem Forward() => Answer("WG: ", "");

        MailItem Answer(string prefix, string to)
        {
            var answer = new MailItem(Store.GetDefaultFolder((int)OlDefaultFolders.olFolderDrafts).NewItem(ItemKind.Mail))
            { Subject = prefix + Subject, Body = Body, HTMLBody = HTMLBody, To = to };
            return answer;
        }

        /// <summary>Sending files the mail under "Gesendete Elemente" (sent items) with its send time.</summary>
        public void Send()
        {
            var cancel = false;
            sendHandlers?.Invoke(ref cancel);
            if (cancel) return;
            Set("Sent", true);
            Set("SentOn", DateTime.Now);
            // Nothing is transmitted: the mail is filed straight in the sent folder, with no stop
            // in the Outbox.
            item.MoveTo(SaveSentMessageFolder?.folder ?? Store.GetDefaultFolder((int)OlDefaultFolders.olFolderSentMail));
        }
    }

    public class ContactItem : OutlookItem
    {
        internal ContactItem(StoreItem item) : base(item) { }
        /// <summary>
        /// FullName is read-only here and rewritten from the names whenever one of them is set;
        /// Outlook lets it be set and splits it into the names.
        /// </summary>
        public string FirstName { get => Get("FirstName", ""); set { Set("FirstName", value); NameChanged(); } }
        public string LastName { get => Get("LastName", ""); set { Set("LastName", value); NameChanged(); } }
        /// <summary>Kept with the names (PR_DISPLAY_NAME), as Outlook stores it when a contact with names is saved.</summary>
        public string FullName => Get("FullName", (FirstName + " " + LastName).Trim());
        void NameChanged() => Set("FullName", (FirstName + " " + LastName).Trim());
        public string CompanyName { get => Get("CompanyName", ""); set => Set("CompanyName", value); }
        /// <summary>The company, then the full name, each where set.</summary>
        public string CompanyAndFullName => string.Join(" ", new[] { CompanyName, FullName }.Where(x => x != "").ToArray());
        public string FileAs { get => Get("FileAs", FullName); set => Set("FileAs", value); }
        /// <summary>Saved without a filing name, the contact gets Outlook's default: "Last, First", else the company.</summary>
        public override void Save()
        {
            var names = string.Join(", ", new[] { LastName, FirstName }.Where(x => x != "").ToArray());
            if (Get("FileAs", "") == "") FileAs = names != "" ? names : CompanyName;
            base.Save();
        }
        public string Title { get => Get("Title", ""); set => Set("Title", value); }

        /// <summary>A new mail with the contact's card (its text) attached.</summary>
        public MailItem ForwardAsVcard()
        {
            var mail = new MailItem(Store.GetDefaultFolder((int)OlDefaultFolders.olFolderDrafts).NewItem(ItemKind.Mail)) { Subject = FullName };
            item.Save();
            mail.item.Attachments.Add(new StoreItem.StoreAttachment
            {
                FileName = FullName + ".vcf",
                Data = System.Text.Encoding.UTF8.GetBytes("BEGIN:VCARD\r\nVERSION:3.0\r\nN:" + LastName + ";" + FirstName + "\r\nFN:" + FullName +
                    "\r\nORG:" + CompanyName + "\r\nEMAIL:" + Email1Address + "\r\nEND:VCARD\r\n")
            });
            return mail;
        }

        /// <summary>
        /// Gives the same vCard attachment as ForwardAsVcard; Outlook's business card also puts the
        /// card image into the body.
        /// </summary>
        public MailItem ForwardAsBusinessCard() => ForwardAsVcard();
        public string Email1Address { get => Get("Email1Address", ""); set => Set("Email1Address", value); }
        public string BusinessTelephoneNumber { get => Get("BusinessTelephoneNumber", ""); set => Set("BusinessTelephoneNumber", value); }
        public string MobileTelephoneNumber { get => Get("MobileTelephoneNumber", ""); set => Set("MobileTelephoneNumber", value); }
    }

    public class TaskItem : OutlookItem
    {
        internal TaskItem(StoreItem item) : base(item) { }
        /// <summary>
        /// An unset due or start date gives DateTime.MaxValue here, not Outlook's own far-future
        /// date for none.
        /// </summary>
        public DateTime DueDate { get => Get("DueDate", DateTime.MaxValue); set => Set("DueDate", value); }
        public DateTime StartDate { get => Get("StartDate", DateTime.MaxValue); set => Set("StartDate", value); }
        /// <summary>Sets Complete and the percentage with it, as Outlook does: complete is 100 %, not started 0 %.</summary>
        public OlTaskStatus Status
        {
            get => (OlTaskStatus)Get("Status", 0);
            set
            {
                Set("Status", (int)value);
                Set("Complete", value == OlTaskStatus.olTaskComplete);
                if (value == OlTaskStatus.olTaskComplete || value == OlTaskStatus.olTaskNotStarted) Set("PercentComplete", value == OlTaskStatus.olTaskComplete ? 1.0 : 0.0);
            }
        }
        /// <summary>Sets the status: a task made complete is olTaskComplete, one no longer complete is not started.</summary>
        public bool Complete { get => Get("Complete", false); set => Status = value ? OlTaskStatus.olTaskComplete : Status == OlTaskStatus.olTaskComplete ? OlTaskStatus.olTaskNotStarted : Status; }
    }

    public partial class AppointmentItem : OutlookItem
    {
        internal AppointmentItem(StoreItem item) : base(item) { }
        public DateTime Start { get => Get("Start", DateTime.Now); set => Set("Start", value); }
        public DateTime End { get => Get("End", DateTime.Now); set => Set("End", value); }
        public string Location { get => Get("Location", ""); set => Set("Location", value); }
        public bool AllDayEvent { get => Get("AllDayEvent", false); set => Set("AllDayEvent", value); }
        public OlMeetingStatus MeetingStatus { get => (OlMeetingStatus)Get("MeetingStatus", 0); set => Set("MeetingStatus", (int)value); }
        public bool ReminderSet { get => Get("ReminderSet", false); set => Set("ReminderSet", value); }
        public byte[] RTFBody { get => Get<byte[]>("RTFBody") ?? new byte[0]; set => Set("RTFBody", value); }
        public Recipients Recipients => new Recipients(item);
    }

    public partial class JournalItem : OutlookItem
    {
        internal JournalItem(StoreItem item) : base(item) { }
        public string Type { get => Get("Type", ""); set => Set("Type", value); }
        public DateTime Start { get => Get("Start", DateTime.Now); set => Set("Start", value); }
        public int Duration { get => Get("Duration", 0); set => Set("Duration", value); }
    }

    /// <summary>An item's properties by DASL name (proptag, id or string names).</summary>
    public class PropertyAccessor
    {
        readonly StoreItem item;
        internal PropertyAccessor(StoreItem item) { this.item = item; }
        public object GetProperty(string schemaName) => PropertyTags.Read(item, schemaName);
        public void SetProperty(string schemaName, object value) => PropertyTags.Write(item, schemaName, value);
        public void DeleteProperty(string schemaName) => PropertyTags.Write(item, schemaName, null);
    }

    public partial class UserProperties : IEnumerable
    {
        readonly StoreItem item;
        internal UserProperties(StoreItem item) { this.item = item; }
        public int Count => item.UserProperties.Count;
        public UserProperty this[object index] =>
            new UserProperty(index is string n ? item.FindUserProperty(n) : item.UserProperties[Convert.ToInt32(index) - 1]) { changed = changed, owner = item };
        public UserProperty Find(string name, object custom = null)
        {
            var p = item.FindUserProperty(name);
            return p == null ? null : new UserProperty(p) { changed = changed, owner = item };
        }
        /// <summary>
        /// The addToFolderFields and displayFormat arguments are ignored; only the name and type
        /// are stored.
        /// </summary>
        public UserProperty Add(string name, OlUserPropertyType type, object addToFolderFields = null, object displayFormat = null) =>
            new UserProperty(item.AddUserProperty(name, (int)type)) { changed = changed, owner = item };
        public void Remove(int index) => item.UserProperties.RemoveAt(index - 1);
        public IEnumerator GetEnumerator() => item.UserProperties.Select(p => new UserProperty(p)).GetEnumerator();
    }

    public partial class UserProperty
    {
        readonly StoreItem.UserProp prop;
        internal UserProperty(StoreItem.UserProp prop) { this.prop = prop; }
        public string Name => prop.Name;
        public OlUserPropertyType Type => (OlUserPropertyType)prop.Type;
        public object Value { get => prop.Value; set { prop.Value = value; changed?.Invoke(Name); } }
    }

    public partial class Recipients : IEnumerable
    {
        readonly StoreItem item;
        internal Recipients(StoreItem item) { this.item = item; }
        /// <summary>
        /// Only the To line is read, so CC and BCC recipients, which Outlook's Recipients holds,
        /// are not listed.
        /// </summary>
        List<string> Addresses =>
            item.Get("To", "").Split(new[] { ';' }, StringSplitOptions.RemoveEmptyEntries).Select(s => s.Trim()).ToList();
        public int Count => Addresses.Count;
        public Recipient this[object index] { get { var a = Addresses[Convert.ToInt32(index) - 1]; return new Recipient(a, a); } }
        public Recipient Add(string name)
        {
            var to = item.Get("To", "");
            item["To"] = to.Length == 0 ? name : to + "; " + name;
            return new Recipient(name, name);
        }
        /// <summary>
        /// Nothing is checked against an address book: every recipient counts as resolved, where
        /// Outlook can return False.
        /// </summary>
        public bool ResolveAll() => true;
        public IEnumerator GetEnumerator() => Addresses.Select(a => new Recipient(a, a)).GetEnumerator();
    }

    public class Recipient
    {
        internal Recipient(string name, string address) { Name = name; Address = address; }
        public string Name { get; }
        public string Address { get; }
        public bool Resolved => true;
        public bool Resolve() => true;
        public int Type { get; set; } = 1;
    }

    public class Attachments : IEnumerable
    {
        readonly StoreItem item;
        internal Attachments(StoreItem item) { this.item = item; }
        public int Count => item.Attachments.Count;
        public Attachment this[object index] => new Attachment(item.Attachments[Convert.ToInt32(index) - 1]);
        /// <summary>
        /// Only a file path works as source; type and position are ignored, and displayName, when
        /// given, becomes the file name.
        /// </summary>
        public Attachment Add(object source, object type = null, object position = null, object displayName = null)
        {
            var path = Convert.ToString(source);
            var a = new StoreItem.StoreAttachment { FileName = displayName as string ?? Path.GetFileName(path), Data = File.ReadAllBytes(path) };
            item.Attachments.Add(a);
            return new Attachment(a);
        }
        public IEnumerator GetEnumerator() => item.Attachments.Select(a => new Attachment(a)).GetEnumerator();
    }

    public class Attachment
    {
        readonly StoreItem.StoreAttachment attachment;
        internal Attachment(StoreItem.StoreAttachment attachment) { this.attachment = attachment; }
        public string FileName => attachment.FileName;
        /// <summary>
        /// Always the file name and read-only; Outlook's DisplayName can be set to other text.
        /// </summary>
        public string DisplayName => attachment.FileName;
        public int Position { get => attachment.Position; set => attachment.Position = value; }
        public void SaveAsFile(string path) => File.WriteAllBytes(path, attachment.Data);
    }

    /// <summary>An item's window (ItemWindow): Display shows it, and while it is open it is among the Inspectors.</summary>
    public class Inspector
    {
        ItemWindow window;
        internal Inspector(object item) { CurrentItem = item; }
        public object CurrentItem { get; }
        public Microsoft.Office.Core.CommandBars CommandBars { get; } = new Microsoft.Office.Core.CommandBars();
        /// <summary>Word's editor of the window: there is no Word here.</summary>
        public object WordEditor => null;
        public void Display(object modal = null)
        {
            if (window == null)
            {
                window = new ItemWindow((OutlookItem)CurrentItem);
                window.FormClosed += (s, e) => { Inspectors.Open.Remove(this); window = null; };
                Inspectors.Open.Add(this);
            }
            if (modal is bool m && m) window.ShowDialog(); else { window.Show(); window.Activate(); }
        }
        /// <summary>Brings the window to the front, showing it first where it is not shown yet.</summary>
        public void Activate() => Display();
        public void Close(OlInspectorClose saveMode)
        {
            if (saveMode == OlInspectorClose.olSave) ((OutlookItem)CurrentItem).Save();
            window?.Close();
        }
    }

    public partial class Explorer
    {
        public Selection Selection { get; } = new Selection();
        public MAPIFolder CurrentFolder { get; set; }
        public View CurrentView { get; set; }
        public OlWindowState WindowState { get; set; }
        /// <summary>
        /// Always null, where Outlook gives the editor of an open inline reply.
        /// </summary>
        public object ActiveInlineResponseWordEditor => null;
        public void ClearSelection() => Selection.items.Clear();
        public void AddToSelection(object item) => Selection.items.Add(item);
    }

    public class Selection : IEnumerable
    {
        internal readonly List<object> items = new List<object>();
        public int Count => items.Count;
        public object this[object index] => items[Convert.ToInt32(index) - 1];
        public IEnumerator GetEnumerator() => items.GetEnumerator();
    }

    public partial class Explorers : IEnumerable { }

    /// <summary>The items' open windows (Display opens one, Close closes it).</summary>
    public class Inspectors : IEnumerable
    {
        internal static readonly List<Inspector> Open = new List<Inspector>();
        public int Count => Open.Count;
        public IEnumerator GetEnumerator() => Open.ToList().GetEnumerator();
    }

    public class Categories : IEnumerable
    {
        public void Remove(object index) => list.Remove(this[index]);
        readonly List<Category> list = new List<Category>();
        public int Count => list.Count;
        public Category this[object index] => index is string n ? list.FirstOrDefault(c => c.Name == n) : list[Convert.ToInt32(index) - 1];
        public Category Add(string name, object color = null, object shortcutKey = null)
        {
            var c = new Category { Name = name, Color = color == null ? 0 : (OlCategoryColor)System.Convert.ToInt32(color), ShortcutKey = shortcutKey == null ? 0 : (OlCategoryShortcutKey)System.Convert.ToInt32(shortcutKey) };
            list.Add(c);
            return c;
        }
        public IEnumerator GetEnumerator() => list.GetEnumerator();
    }

    public class Category
    {
        public string Name { get; set; }
        public OlCategoryShortcutKey ShortcutKey { get; set; }
        public OlCategoryColor Color { get; set; }
    }
}
