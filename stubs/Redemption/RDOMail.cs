// Stand-in for Redemption's items (RDOMail and its kinds: contact, task, appointment), with user properties,
// recipients and attachments, kept in the file mail store of stubs/Outlook.MailStore under the same
// property names as the Outlook stand-in.
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Xml.Linq;
using MailStore;

namespace Redemption
{
    public interface IRDOMail
    {
        string EntryID { get; }
        string Subject { get; set; }
        string MessageClass { get; set; }
        RDOUserProperties UserProperties { get; }
        RDOStore Store { get; }
        dynamic Parent { get; }
        void Save();
        void SaveAs(string path, object type = null);
    }

    public class RDOMail : _MAPIProp, IRDOMail
    {
        internal readonly RDOSession session;
        internal StoreItem item;
        internal string msgFile;
        internal RDOMail(RDOSession session, StoreItem item) { this.session = session; this.item = item; }

        internal static RDOMail Wrap(RDOSession session, StoreItem item)
        {
            switch (item.Kind)
            {
                case ItemKind.Contact: return new RDOContactItem(session, item);
                case ItemKind.Task: return new RDOTaskItem(session, item);
                case ItemKind.Appointment: return new RDOAppointmentItem(session, item);
                default: return new RDOMail(session, item);
            }
        }

        protected T Get<T>(string name, T fallback = default(T)) => item.Get(name, fallback);
        protected void Set(string name, object value) => item[name] = value;

        public object this[object propTag]
        {
            get => PropertyTags.Read(item, propTag);
            set
            {
                PropertyTags.Write(item, propTag, value);
                // "Complete" unset by its tag (as the code saves an activity) leaves the task not complete in its status too.
                if (this is RDOTaskItem task && Equals(value, false) && PropertyTags.KeyOf(propTag) == "Complete") task.Complete = false;
            }
        }
        public int GetIDsFromNames(string guid, object id) => PropertyTags.GetIDsFromNames(guid, id);
        /// <summary>
        /// As for folders, this wrapper itself, not the underlying MAPI message object that
        /// Redemption returns.
        /// </summary>
        public object MAPIOBJECT => this;

        public string EntryID => item.EntryID;
        public RDOSession Session => session;
        /// <summary>The item's folder; late bound, as the COM interop hands it to C#.</summary>
        public dynamic Parent => new RDOFolder2(session, item.Folder);
        public RDOStore Store => new RDOStore(session);
        public string MessageClass { get => Get<string>("MessageClass"); set => Set("MessageClass", value); }
        public string Subject { get => Get("Subject", ""); set => Set("Subject", value); }
        public string ConversationTopic => Get("Subject", "");
        public string Body { get => Get("Body", ""); set => Set("Body", value); }
        public string HTMLBody { get => Get("HTMLBody", ""); set => Set("HTMLBody", value); }
        public string RTFBody { get => Get("RTFBody", ""); set => Set("RTFBody", value); }
        public string Categories { get => Get("Categories", ""); set => Set("Categories", value); }
        public string To { get => Get("To", ""); set => Set("To", value); }
        public string CC { get => Get("CC", ""); set => Set("CC", value); }
        public string BCC { get => Get("BCC", ""); set => Set("BCC", value); }
        public string SenderName { get => Get("SenderName", ""); set => Set("SenderName", value); }
        public string SenderEmailAddress { get => Get("SenderEmailAddress", ""); set => Set("SenderEmailAddress", value); }
        public RDOAddressEntry Sender => new RDOAddressEntry(SenderName, SenderEmailAddress);
        public DateTime CreationTime => Get("CreationTime", DateTime.Now);
        public DateTime LastModificationTime => Get("LastModificationTime", DateTime.Now);
        public DateTime ReceivedTime { get => Get("ReceivedTime", CreationTime); set => Set("ReceivedTime", value); }
        public DateTime SentOn { get => Get("SentOn", CreationTime); set => Set("SentOn", value); }
        public bool Sent { get => Get("Sent", false); set => Set("Sent", value); }
        public bool UnRead { get => Get("UnRead", false); set => Set("UnRead", value); }
        public int Importance { get => Get("Importance", 1); set => Set("Importance", value); }
        public int FlagStatus { get => Get("FlagStatus", 0); set => Set("FlagStatus", value); }
        public bool ReminderSet { get => Get("ReminderSet", false); set => Set("ReminderSet", value); }
        public DateTime ReminderTime { get => Get("ReminderTime", DateTime.MaxValue); set => Set("ReminderTime", value); }
        public bool ReadReceiptRequested { get => Get("ReadReceiptRequested", false); set => Set("ReadReceiptRequested", value); }
        public int BodyFormat { get => Get("BodyFormat", 1); set => Set("BodyFormat", value); }
        public string ReceivedByEntryID => Get("ReceivedByEntryID", "");
        public RDOConflicts Conflicts => new RDOConflicts();
        public RDOUserProperties UserProperties => new RDOUserProperties(item);
        public RDORecipients Recipients => new RDORecipients(item);
        public RDOAttachments Attachments => new RDOAttachments(item);

        public void Save()
        {
            if (msgFile == null) { item.Save(); return; }
            var saveFolder = item.Folder;
            item.Save();
            var saved = Path.Combine(saveFolder.DirectoryPath, item.EntryID + StoreItem.Extension);
            File.Copy(saved, msgFile, true);
            File.Delete(saved);
        }

        /// <summary>The tags of the properties the item has.</summary>
        public PropList GetPropList(object flags = null) => new PropList(PropertyTags.TagsOf(item));
        /// <summary>The values of the given tags, in their order; null where a property is not set.</summary>
        public object[] GetProps(object propTags) => ((IEnumerable)propTags).Cast<object>().Select(t => this[t]).ToArray();

        /// <summary>
        /// The flags are ignored here; in Redemption they choose between soft delete, hard delete
        /// and a move to Deleted Items.
        /// </summary>
        public void Delete(object flags = null) => item.Delete();
        public RDOMail Move(RDOFolder destFolder) => Wrap(session, item.MoveTo(destFolder.folder));
        public RDOMail CopyTo(object destination)
        {
            var copy = Wrap(session, item.CopyTo(((RDOFolder)destination).folder));
            copy.Save();
            return copy;
        }
        /// <summary>
        /// Shows nothing and returns at once; Redemption opens the item in an Outlook window.
        /// </summary>
        public void Display(object modal = null, object parentWnd = null) { }

        /// <summary>Writes the item to a file: a message file (.msg) keeps the item, any other type its text.</summary>
        public void SaveAs(string path, object type = null)
        {
            // The type argument is ignored, and only the extension picks between a .msg copy of
            // the stored file and plain text or HTML; Redemption writes the format the type names
            // (RTF, vCard, MHTML and so on).
            if (string.Equals(Path.GetExtension(path), ".msg", StringComparison.OrdinalIgnoreCase))
            {
                item.Save();
                File.Copy(Path.Combine(item.Folder.DirectoryPath, item.EntryID + StoreItem.Extension), path, true);
                return;
            }
            var text = HTMLBody.Length > 0 && path.EndsWith("htm", StringComparison.OrdinalIgnoreCase) || path.EndsWith("html", StringComparison.OrdinalIgnoreCase)
                ? HTMLBody : "Subject: " + Subject + Environment.NewLine + Environment.NewLine + Body;
            File.WriteAllText(path, text);
        }

        /// <summary>Sending files the mail under sent items with its send time.</summary>
        public void Send()
        {
            // Nothing is transmitted: the item is marked sent, stamped and moved to the default
            // Sent Items folder, unlike Redemption, which submits it to the transport.
            Sent = true;
            SentOn = DateTime.Now;
            item.MoveTo(MailStore.Store.GetDefaultFolder((int)rdoDefaultFolders.olFolderSentItems));
        }

        public RDOMail Reply() => Answer("AW: ", SenderEmailAddress);
        public RDOMail Forward() => Answer("WG: ", "");

        RDOMail Answer(string prefix, string to)
        {
            var answer = Wrap(session, MailStore.Store.GetDefaultFolder((int)rdoDefaultFolders.olFolderDrafts).NewItem(ItemKind.Mail));
            answer.Subject = prefix + Subject;
            answer.Body = Body;
            answer.To = to;
            return answer;
        }

        public override bool Equals(object obj) => obj is RDOMail m && m.EntryID != null && m.EntryID == EntryID;
        public override int GetHashCode() => (EntryID ?? "").GetHashCode();
    }

    /// <summary>An S/MIME message; the store keeps none, so no item is one.</summary>
    public class RDOEncryptedMessage : RDOMail
    {
        internal RDOEncryptedMessage(RDOSession session, StoreItem item) : base(session, item) { }
        /// <summary>
        /// The same object is returned; Redemption returns a new, decrypted message.
        /// </summary>
        public RDOMail GetDecryptedMessage() => this;
        public rdoEncryptionKind EncryptionKind => rdoEncryptionKind.ecUnknown;
    }

    /// <summary>Conflicting versions of an item: the file store keeps one version only.</summary>
    public class RDOConflicts : IEnumerable
    {
        public int Count => 0;
        public RDOConflict Item(object index) => throw new ArgumentOutOfRangeException(nameof(index));
        public IEnumerator GetEnumerator() { yield break; }
    }

    public class RDOConflict
    {
        public RDOMail Item { get; internal set; }
    }

    /// <summary>A list of property tags; its items are counted from 1.</summary>
    public class PropList
    {
        readonly List<int> tags;
        internal PropList(List<int> tags) { this.tags = tags; }
        public int Count => tags.Count;
        public int this[int index] => tags[index - 1];
    }

    public class RDOContactItem : RDOMail
    {
        internal RDOContactItem(RDOSession session, StoreItem item) : base(session, item) { }
        public string FirstName { get => Get("FirstName", ""); set => Set("FirstName", value); }
        public string LastName { get => Get("LastName", ""); set => Set("LastName", value); }
        public string MiddleName { get => Get("MiddleName", ""); set => Set("MiddleName", value); }
        public string FullName { get => Get("FullName", (FirstName + " " + LastName).Trim()); set => Set("FullName", value); }
        public string Title { get => Get("Title", ""); set => Set("Title", value); }
        public string JobTitle { get => Get("JobTitle", ""); set => Set("JobTitle", value); }
        public string Department { get => Get("Department", ""); set => Set("Department", value); }
        public string CompanyName { get => Get("CompanyName", ""); set => Set("CompanyName", value); }
        /// <summary>The company, then the full name, each where set.</summary>
        public string CompanyAndFullName => string.Join(" ", new[] { CompanyName, FullName }.Where(x => x != "").ToArray());
        public string FileAs { get => Get("FileAs", FullName); set => Set("FileAs", value); }
        public string OfficeLocation { get => Get("OfficeLocation", ""); set => Set("OfficeLocation", value); }
        public string WebPage { get => Get("WebPage", ""); set => Set("WebPage", value); }
        public string Email1Address { get => Get("Email1Address", ""); set => Set("Email1Address", value); }
        public string Email2Address { get => Get("Email2Address", ""); set => Set("Email2Address", value); }
        public string Email3Address { get => Get("Email3Address", ""); set => Set("Email3Address", value); }
        public string BusinessTelephoneNumber { get => Get("BusinessTelephoneNumber", ""); set => Set("BusinessTelephoneNumber", value); }
        public string MobileTelephoneNumber { get => Get("MobileTelephoneNumber", ""); set => Set("MobileTelephoneNumber", value); }
        public string HomeTelephoneNumber { get => Get("HomeTelephoneNumber", ""); set => Set("HomeTelephoneNumber", value); }
        public string BusinessFaxNumber { get => Get("BusinessFaxNumber", ""); set => Set("BusinessFaxNumber", value); }
        public string Email1DisplayName { get => Get("Email1DisplayName", ""); set => Set("Email1DisplayName", value); }
        public string Email2DisplayName { get => Get("Email2DisplayName", ""); set => Set("Email2DisplayName", value); }
        public string Email3DisplayName { get => Get("Email3DisplayName", ""); set => Set("Email3DisplayName", value); }
        public string Initials { get => Get("Initials", ""); set => Set("Initials", value); }
        public string HomeAddress { get => Get("HomeAddress", ""); set => Set("HomeAddress", value); }
        public string HomeAddressStreet { get => Get("HomeAddressStreet", ""); set => Set("HomeAddressStreet", value); }
        public string HomeAddressPostalCode { get => Get("HomeAddressPostalCode", ""); set => Set("HomeAddressPostalCode", value); }
        public string HomeAddressCity { get => Get("HomeAddressCity", ""); set => Set("HomeAddressCity", value); }
        public string OtherAddress { get => Get("OtherAddress", ""); set => Set("OtherAddress", value); }
        public string OtherAddressStreet { get => Get("OtherAddressStreet", ""); set => Set("OtherAddressStreet", value); }
        public string OtherAddressPostalCode { get => Get("OtherAddressPostalCode", ""); set => Set("OtherAddressPostalCode", value); }
        public string OtherAddressCity { get => Get("OtherAddressCity", ""); set => Set("OtherAddressCity", value); }
        public string BusinessAddress { get => Get("BusinessAddress", ""); set => Set("BusinessAddress", value); }
        public string BusinessAddressStreet { get => Get("BusinessAddressStreet", ""); set => Set("BusinessAddressStreet", value); }
        public string BusinessAddressPostalCode { get => Get("BusinessAddressPostalCode", ""); set => Set("BusinessAddressPostalCode", value); }
        public string BusinessAddressCity { get => Get("BusinessAddressCity", ""); set => Set("BusinessAddressCity", value); }
        public string BusinessAddressCountry { get => Get("BusinessAddressCountry", ""); set => Set("BusinessAddressCountry", value); }
        public string MailingAddress { get => Get("MailingAddress", ""); set => Set("MailingAddress", value); }
        public string MailingAddressStreet { get => Get("MailingAddressStreet", ""); set => Set("MailingAddressStreet", value); }
        public string MailingAddressPostalCode { get => Get("MailingAddressPostalCode", ""); set => Set("MailingAddressPostalCode", value); }
        public string MailingAddressCity { get => Get("MailingAddressCity", ""); set => Set("MailingAddressCity", value); }
        public rdoMailingAddress SelectedMailingAddress { get => (rdoMailingAddress)Get("SelectedMailingAddress", 0); set => Set("SelectedMailingAddress", (int)value); }
        public bool HasPicture => item.Attachments.Any(a => a.FileName == "ContactPicture.jpg");
        public void AddPicture(string path) => item.Attachments.Add(new StoreItem.StoreAttachment { FileName = "ContactPicture.jpg", Data = File.ReadAllBytes(path) });
        public void RemovePicture() => item.Attachments.RemoveAll(a => a.FileName == "ContactPicture.jpg");
        public string BusinessCardLayoutXml { get => Get("BusinessCardLayoutXml", ""); set => Set("BusinessCardLayoutXml", value); }
        public rdoFileUnderId FileUnderId { get => (rdoFileUnderId)Get("FileUnderId", 0); set => Set("FileUnderId", (int)value); }
        public void ResetBusinessCard() => item.Properties.Remove("BusinessCardLayoutXml");
        public void AddBusinessCardLogoPicture(string path) => item.Attachments.Add(new StoreItem.StoreAttachment { FileName = "BusinessCardLogo" + Path.GetExtension(path), Data = File.ReadAllBytes(path) });
    }

    public class RDOTaskItem : RDOMail
    {
        internal RDOTaskItem(RDOSession session, StoreItem item) : base(session, item) { }
        public DateTime DueDate { get => Get("DueDate", DateTime.MaxValue); set => Set("DueDate", value); }
        public DateTime StartDate { get => Get("StartDate", DateTime.MaxValue); set => Set("StartDate", value); }
        /// <summary>Sets Complete and the percentage with it, as Outlook does: complete is 100 %, not started 0 %.</summary>
        public rdoTaskStatus Status
        {
            get => (rdoTaskStatus)Get("Status", 0);
            set
            {
                Set("Status", (int)value);
                Set("Complete", value == rdoTaskStatus.olTaskComplete);
                if (value == rdoTaskStatus.olTaskComplete || value == rdoTaskStatus.olTaskNotStarted) PercentComplete = value == rdoTaskStatus.olTaskComplete ? 100 : 0;
            }
        }
        /// <summary>Sets the status: a task made complete is olTaskComplete, one no longer complete is not started.</summary>
        public bool Complete { get => Get("Complete", false); set => Status = value ? rdoTaskStatus.olTaskComplete : Status == rdoTaskStatus.olTaskComplete ? rdoTaskStatus.olTaskNotStarted : Status; }
        /// <summary>0 to 100, as Outlook counts it; the store keeps MAPI's fraction (PidLidPercentComplete, 0.0 to 1.0).</summary>
        public int PercentComplete { get => (int)Math.Round(Get("PercentComplete", 0.0) * 100); set => Set("PercentComplete", value / 100.0); }
        public string Owner { get => Get("Owner", ""); set => Set("Owner", value); }
    }

    public class RDOAppointmentItem : RDOMail
    {
        internal RDOAppointmentItem(RDOSession session, StoreItem item) : base(session, item) { }
        public DateTime Start { get => Get("Start", DateTime.Now); set => Set("Start", value); }
        public DateTime End { get => Get("End", DateTime.Now); set => Set("End", value); }
        public int Duration { get => (int)(End - Start).TotalMinutes; set => End = Start.AddMinutes(value); }
        public string Location { get => Get("Location", ""); set => Set("Location", value); }
        public bool AllDayEvent { get => Get("AllDayEvent", false); set => Set("AllDayEvent", value); }
        public rdoBusyStatus BusyStatus { get => (rdoBusyStatus)Get("BusyStatus", 2); set => Set("BusyStatus", (int)value); }
        public int MeetingStatus { get => Get("MeetingStatus", 0); set => Set("MeetingStatus", value); }
        public string Organizer { get => Get("Organizer", ""); set => Set("Organizer", value); }
        public bool IsRecurring => Get("IsRecurring", false);
        /// <summary>The store keeps single appointments: the pattern has no occurrences beyond the appointment.</summary>
        public RDORecurrencePattern GetRecurrencePattern() => new RDORecurrencePattern(this);
    }

    public class RDORecurrencePattern
    {
        readonly RDOAppointmentItem appointment;
        internal RDORecurrencePattern(RDOAppointmentItem appointment) { this.appointment = appointment; }
        public DateTime StartTime => appointment.Start;
        public DateTime EndTime => appointment.End;
        public DateTime PatternStartDate => appointment.Start.Date;
        public DateTime PatternEndDate => appointment.End.Date;
        public bool NoEndDate => false;
        public int Occurrences => 1;
        public RDOAppointmentItem GetOccurrence(object dateOrIndex) =>
            dateOrIndex is DateTime d && d.Date != appointment.Start.Date || !(dateOrIndex is DateTime) && Convert.ToInt32(dateOrIndex) != 1
                ? throw new ArgumentException("No occurrence " + dateOrIndex) : appointment;
    }

    public interface IRDOUserProperties
    {
        RDOUserProperty Find(string name, object custom = null);
        RDOUserProperty Add(string name, rdoUserPropertyType type, object addToFolderFields = null, object displayFormat = null);
    }

    public class RDOUserProperties : IRDOUserProperties, IEnumerable
    {
        readonly StoreItem item;
        internal RDOUserProperties(StoreItem item) { this.item = item; }
        public int Count => item.UserProperties.Count;
        [System.Runtime.CompilerServices.IndexerName("Index")]
        public RDOUserProperty this[object index] =>
            index is string n ? Find(n) : new RDOUserProperty(item.UserProperties[Convert.ToInt32(index) - 1]);
        public RDOUserProperty Find(string name, object custom = null)
        {
            var p = item.FindUserProperty(name);
            return p == null ? null : new RDOUserProperty(p);
        }
        /// <summary>
        /// The folder-fields and display-format arguments are ignored; in Redemption the first can
        /// also add the property to the folder's fields.
        /// </summary>
        public RDOUserProperty Add(string name, rdoUserPropertyType type, object addToFolderFields = null, object displayFormat = null) =>
            new RDOUserProperty(item.AddUserProperty(name, (int)type));
        public void Remove(object index)
        {
            if (index is string n) item.UserProperties.RemoveAll(p => string.Equals(p.Name, n, StringComparison.OrdinalIgnoreCase));
            else item.UserProperties.RemoveAt(Convert.ToInt32(index) - 1);
        }
        public IEnumerator GetEnumerator() => item.UserProperties.Select(p => new RDOUserProperty(p)).GetEnumerator();
    }

    public class RDOUserProperty
    {
        readonly StoreItem.UserProp prop;
        internal RDOUserProperty(StoreItem.UserProp prop) { this.prop = prop; }
        public string Name => prop.Name;
        public rdoUserPropertyType Type => (rdoUserPropertyType)prop.Type;
        public object Value { get => prop.Value; set => prop.Value = value; }
        /// <summary>
        /// Does nothing, so the property stays on the item, unlike Redemption, where Delete removes
        /// it; Remove on the collection drops it here.
        /// </summary>
        public void Delete() { }
    }

    public class RDORecipients : IEnumerable
    {
        readonly StoreItem item;
        internal RDORecipients(StoreItem item) { this.item = item; }
        // Recipients are kept in the item's To, CC and BCC properties (1, 2, 3 as rdoMailRecipientType).
        List<RDORecipient> List =>
            new[] { "To", "CC", "BCC" }.SelectMany((field, i) => item.Get(field, "")
                .Split(new[] { ';' }, StringSplitOptions.RemoveEmptyEntries)
                .Select(a => new RDORecipient(a.Trim(), i + 1))).ToList();
        public int Count => List.Count;
        [System.Runtime.CompilerServices.IndexerName("Index")]
        public RDORecipient this[object index] => List[Convert.ToInt32(index) - 1];
        public RDORecipient Add(string name, int type = 1)
        {
            var field = type == 2 ? "CC" : type == 3 ? "BCC" : "To";
            var current = item.Get(field, "");
            item[field] = current.Length == 0 ? name : current + "; " + name;
            return new RDORecipient(name, type);
        }
        /// <summary>
        /// Always true without looking at any address book; Redemption resolves each name against
        /// the address book and returns false if any fails.
        /// </summary>
        public bool ResolveAll(object showDialog = null, object parentWndHandle = null) => true;
        public IEnumerator GetEnumerator() => List.GetEnumerator();
    }

    public partial class RDORecipient
    {
        /// <summary>
        /// Name and address are the same string taken from the To, CC or BCC text, whereas
        /// Redemption keeps a recipient's display name and address apart.
        /// </summary>
        internal RDORecipient(string address, int type) { Name = address; Address = address; Type = type; }
        public string Name { get; }
        public string Address { get; }
        public int Type { get; set; }
        /// <summary>
        /// Every recipient counts as resolved here; in Redemption this holds only after resolution
        /// against the address book.
        /// </summary>
        public bool Resolved => true;
        public bool Resolve(object showDialog = null, object parentWndHandle = null) => true;
        public RDOAddressEntry AddressEntry => new RDOAddressEntry(Name, Address);
        /// <summary>A recipient's fields: its address and address type.</summary>
        public object this[object propTag] => AddressEntry[propTag];
    }

    public class RDOAttachments : IEnumerable
    {
        readonly StoreItem item;
        internal RDOAttachments(StoreItem item) { this.item = item; }
        public int Count => item.Attachments.Count;
        [System.Runtime.CompilerServices.IndexerName("Index")]
        public RDOAttachment this[object index] => new RDOAttachment(item.Attachments[Convert.ToInt32(index) - 1]);
        /// <summary>
        /// Only a file path works as source (its bytes are read at once), and type and position are
        /// ignored; Redemption also takes an item to attach.
        /// </summary>
        public RDOAttachment Add(object source, object type = null, object position = null, object displayName = null)
        {
            var path = Convert.ToString(source);
            var a = new StoreItem.StoreAttachment { FileName = displayName as string ?? Path.GetFileName(path), Data = File.ReadAllBytes(path) };
            item.Attachments.Add(a);
            return new RDOAttachment(a);
        }
        public IEnumerator GetEnumerator() => item.Attachments.Select(a => new RDOAttachment(a)).GetEnumerator();
    }

    public class RDOAttachment
    {
        readonly StoreItem.StoreAttachment attachment;
        internal RDOAttachment(StoreItem.StoreAttachment attachment) { this.attachment = attachment; }
        public string FileName => attachment.FileName;
        public string DisplayName => attachment.FileName;
        public int Size => attachment.Data?.Length ?? 0;
        public int FileSize => Size;
        public string ContentID { get => attachment.ContentID; set => attachment.ContentID = value; }
        public bool Hidden { get => attachment.Hidden; set => attachment.Hidden = value; }
        public void SaveAsFile(string path) => File.WriteAllBytes(path, attachment.Data);
    }
}
