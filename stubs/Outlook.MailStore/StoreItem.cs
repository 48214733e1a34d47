// Stand-in for an item of Outlook's mail store (see Store.cs): mail, contact, task, appointment or journal
// entry, kept as "<EntryID>.item", an XML file of its properties, user properties and attachments.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Text;
using System.Xml.Linq;

namespace MailStore
{
    public class StoreItem
    {
        public const string Extension = ".item";

        public StoreFolder Folder { get; private set; }
        public string EntryID { get; private set; }
        public ItemKind Kind { get; }
        public bool Saved { get; private set; }

        /// <summary>Properties by name (Outlook's property names; MAPI tags as "0x0037001F" and the like).</summary>
        public Dictionary<string, object> Properties { get; } = new Dictionary<string, object>(StringComparer.OrdinalIgnoreCase);

        /// <summary>User properties in the order they were added.</summary>
        public List<UserProp> UserProperties { get; } = new List<UserProp>();

        public List<StoreAttachment> Attachments { get; } = new List<StoreAttachment>();

        public class UserProp
        {
            public string Name;
            public int Type;   // OlUserPropertyType numbers
            public object Value;
        }

        public class StoreAttachment
        {
            public string FileName;
            public byte[] Data;
            public string ContentID = "";
            public bool Hidden;
            public int Position;
        }

        internal StoreItem(StoreFolder folder, ItemKind kind)
        {
            Folder = folder;
            Kind = kind;
            Properties["MessageClass"] = DefaultMessageClass(kind);
            Properties["CreationTime"] = DateTime.Now;
            Properties["0x300B"] = Guid.NewGuid().ToByteArray();   // PR_SEARCH_KEY: kept by moves and copies
        }

        public static string DefaultMessageClass(ItemKind kind)
        {
            switch (kind)
            {
                case ItemKind.Appointment: return "IPM.Appointment";
                case ItemKind.Contact: return "IPM.Contact";
                case ItemKind.Task: return "IPM.Task";
                case ItemKind.Journal: return "IPM.Activity";
                case ItemKind.Note: return "IPM.StickyNote";
                case ItemKind.Post: return "IPM.Post";
                case ItemKind.DistList: return "IPM.DistList";
                default: return "IPM.Note";
            }
        }

        string FilePath => Path.Combine(Folder.DirectoryPath, EntryID + Extension);

        public object this[string name]
        {
            get => Properties.TryGetValue(name, out var v) ? v : null;
            set => Properties[name] = value;
        }

        public T Get<T>(string name, T fallback = default(T))
        {
            var v = this[name];
            if (v == null) return fallback;
            if (v is T t) return t;
            // A list of strings read as one string (an item's categories) is its members, as Outlook shows them.
            if (v is string[] list && typeof(T) == typeof(string)) return (T)(object)string.Join(", ", list);
            return (T)Convert.ChangeType(v, Nullable.GetUnderlyingType(typeof(T)) ?? typeof(T), CultureInfo.InvariantCulture);
        }

        public UserProp FindUserProperty(string name) =>
            UserProperties.FirstOrDefault(p => string.Equals(p.Name, name, StringComparison.OrdinalIgnoreCase));

        public UserProp AddUserProperty(string name, int type)
        {
            var p = FindUserProperty(name);
            if (p == null) UserProperties.Add(p = new UserProp { Name = name, Type = type });
            return p;
        }

        public void Save()
        {
            if (EntryID == null) EntryID = Store.NewEntryID();
            Properties["LastModificationTime"] = DateTime.Now;
            var doc = new XElement("item", new XAttribute("kind", (int)Kind),
                Properties.Select(p => ValueElement("prop", p.Key, p.Value)),
                UserProperties.Select(p => ValueElement("user", p.Name, p.Value, new XAttribute("usertype", p.Type))),
                Attachments.Select(a => new XElement("attachment", new XAttribute("name", a.FileName), new XAttribute("cid", a.ContentID ?? ""), new XAttribute("hidden", a.Hidden), new XAttribute("position", a.Position), Convert.ToBase64String(a.Data ?? new byte[0]))));
            // Line ends kept as given: a CR is written as &#xD;, which the XML reader gives back (a body's CRLF stays CRLF).
            using (var writer = System.Xml.XmlWriter.Create(FilePath, new System.Xml.XmlWriterSettings { Indent = true, NewLineHandling = System.Xml.NewLineHandling.Entitize }))
                doc.Save(writer);
            Saved = true;
        }

        static XElement ValueElement(string tag, string name, object value, params object[] more)
        {
            var e = new XElement(tag, new XAttribute("name", name), more);
            if (value == null) return e;
            e.Add(new XAttribute("type", TypeName(value)));
            e.Value = Text(value);
            return e;
        }

        static object ReadValue(XElement e)
        {
            var type = (string)e.Attribute("type");
            return type == null ? null : Parse(type, e.Value);
        }

        /// <summary>The type under which a value is kept (an item's file, a folder's file).
        /// A multi-valued binary property (e.g. a contact's certificates) is kept as "BytesList", a multi-valued
        /// string (e.g. the categories, "Keywords") as "StringList", each member in Base64 of its UTF-8.</summary>
        internal static string TypeName(object value) =>
            value is byte[] ? "Bytes" : value is string[] ? "StringList" : value is object[] ? "BytesList" : Type.GetTypeCode(value.GetType()).ToString();

        internal static string Text(object value) =>
            value is byte[] b ? Convert.ToBase64String(b)
                : value is string[] strings ? string.Join(" ", strings.Select(v => Convert.ToBase64String(Encoding.UTF8.GetBytes(v ?? ""))))
                : value is object[] list ? string.Join(" ", list.OfType<byte[]>().Select(Convert.ToBase64String))
                : value is DateTime d ? d.ToString("o", CultureInfo.InvariantCulture)
                : Convert.ToString(value, CultureInfo.InvariantCulture);

        internal static object Parse(string type, string text)
        {
            if (type == "Bytes") return Convert.FromBase64String(text);
            if (type == "BytesList") return text.Split(new[] { ' ' }, StringSplitOptions.RemoveEmptyEntries).Select(v => (object)Convert.FromBase64String(v)).ToArray();
            if (type == "StringList") return text.Split(new[] { ' ' }, StringSplitOptions.RemoveEmptyEntries).Select(v => Encoding.UTF8.GetString(Convert.FromBase64String(v))).ToArray();
            if (type == "DateTime") return DateTime.Parse(text, CultureInfo.InvariantCulture, DateTimeStyles.RoundtripKind);
            var code = (TypeCode)Enum.Parse(typeof(TypeCode), type);
            if (code == TypeCode.Object) return text;
            return Convert.ChangeType(text, code, CultureInfo.InvariantCulture);
        }

        public static StoreItem Load(string file)
        {
            var doc = XElement.Load(file);
            var item = new StoreItem(new StoreFolder(Path.GetDirectoryName(file)), (ItemKind)(int)doc.Attribute("kind"))
            {
                EntryID = Path.GetFileNameWithoutExtension(file),
                Saved = true
            };
            item.Properties.Clear();
            foreach (var p in doc.Elements("prop")) item.Properties[(string)p.Attribute("name")] = ReadValue(p);
            foreach (var p in doc.Elements("user"))
                item.UserProperties.Add(new UserProp { Name = (string)p.Attribute("name"), Type = (int)p.Attribute("usertype"), Value = ReadValue(p) });
            foreach (var a in doc.Elements("attachment"))
                item.Attachments.Add(new StoreAttachment { FileName = (string)a.Attribute("name"), ContentID = (string)a.Attribute("cid") ?? "", Hidden = (bool?)a.Attribute("hidden") ?? false, Position = (int?)a.Attribute("position") ?? 0, Data = Convert.FromBase64String(a.Value) });
            return item;
        }

        /// <summary>
        /// The item's file is removed for good, whereas Outlook's Delete of an item outside Deleted
        /// Items moves it to Deleted Items.
        /// </summary>
        public void Delete()
        {
            if (EntryID != null && File.Exists(FilePath)) File.Delete(FilePath);
        }

        /// <summary>Moves the item to the folder; Outlook gives a moved item a new entry id.</summary>
        public StoreItem MoveTo(StoreFolder target)
        {
            Delete();
            Folder = target;
            EntryID = null;
            Save();
            return this;
        }

        /// <summary>
        /// Outlook's Copy makes the copy in the item's own folder. This one is bound to the target
        /// folder at once and is not written until its Save. It shares the attachment objects with
        /// this item instead of duplicating them.
        /// </summary>
        public StoreItem CopyTo(StoreFolder target)
        {
            var copy = new StoreItem(target, Kind);
            foreach (var p in Properties) copy.Properties[p.Key] = p.Value;
            copy.UserProperties.AddRange(UserProperties.Select(p => new UserProp { Name = p.Name, Type = p.Type, Value = p.Value }));
            copy.Attachments.AddRange(Attachments);
            return copy;
        }
    }
}
