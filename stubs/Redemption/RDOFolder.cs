// Stand-in for Redemption's folders and item collections over the file mail store of stubs/Outlook.MailStore.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using MailStore;

namespace Redemption
{
    /// <summary>Any MAPI object with properties addressed by tag or DASL name (Fields).</summary>
    public interface _MAPIProp
    {
        object this[object propTag] { get; set; }
        int GetIDsFromNames(string guid, object id);
        object MAPIOBJECT { get; }
    }

    public interface IRDOFolder
    {
        object this[object propTag] { get; set; }
        string EntryID { get; }
        rdoItemType DefaultItemType { get; }
        string Name { get; set; }
        RDOItems Items { get; }
        RDOFolders Folders { get; }
    }

    public partial class RDOFolder : _MAPIProp, IRDOFolder
    {
        internal readonly RDOSession session;
        internal readonly StoreFolder folder;
        /// <summary>Properties set since the last Save; Save writes them to the folder in the mail store.</summary>
        readonly Dictionary<string, object> props = new Dictionary<string, object>();
        internal RDOFolder(RDOSession session, StoreFolder folder) { this.session = session; this.folder = folder; }

        public object this[object propTag]
        {
            get => props.TryGetValue(PropertyTags.KeyOf(propTag), out var v) ? v : folder.GetProperty(PropertyTags.KeyOf(propTag));
            set => props[PropertyTags.KeyOf(propTag)] = value;
        }
        public int GetIDsFromNames(string guid, object id) => PropertyTags.GetIDsFromNames(guid, id);
        /// <summary>
        /// Returns this wrapper itself, unlike Redemption, where MAPIOBJECT is the underlying MAPI
        /// folder object.
        /// </summary>
        public object MAPIOBJECT => this;

        public string EntryID => folder.EntryID;
        public string StoreID => folder.StoreID;
        public string Name { get => folder.Name; set => folder.Name = value; }
        public string Description { get => folder.Description; set => folder.Description = value; }
        public string FolderPath => folder.FolderPath;
        public int DefaultItemType => (int)folder.DefaultItemKind;
        rdoItemType IRDOFolder.DefaultItemType => (rdoItemType)DefaultItemType;
        public string DefaultMessageClass => StoreItem.DefaultMessageClass(folder.DefaultItemKind);
        /// <summary>
        /// Fixed at fkGeneric; Redemption reports fkSearch for a search folder.
        /// </summary>
        public rdoFolderKind FolderKind => rdoFolderKind.fkGeneric;
        public RDOFolder Parent => folder.Parent == null ? null : new RDOFolder2(session, folder.Parent);
        /// <summary>
        /// A new store for the session whatever the folder's StoreID, unlike Redemption, which
        /// returns the store that holds this folder.
        /// </summary>
        public RDOStore Store => new RDOStore(session);
        public RDOSession Session => session;
        public RDOFolders Folders => new RDOFolders(session, folder);
        public RDOItems Items => new RDOItems(session, folder);
        public void Delete() => folder.Delete();
        public void Save() { folder.SetProperties(props); props.Clear(); }
        public void MoveTo(RDOFolder destination) => folder.MoveTo(destination.folder);
        public override bool Equals(object obj) => obj is RDOFolder f && f.folder.Equals(folder);
        public override int GetHashCode() => folder.GetHashCode();
    }

    public class RDOFolder2 : RDOFolder
    {
        internal RDOFolder2(RDOSession session, StoreFolder folder) : base(session, folder) { }
    }

    public class RDOFolders : IEnumerable
    {
        readonly RDOSession session;
        readonly StoreFolder parent;
        internal RDOFolders(RDOSession session, StoreFolder parent) { this.session = session; this.parent = parent; }
        List<StoreFolder> List => parent.SubFolders().ToList();
        public int Count => List.Count;
        public RDOFolder Item(object index) => this[index];
        [System.Runtime.CompilerServices.IndexerName("Index")]
        public RDOFolder this[object index] =>
            index is string name
                ? List.Where(f => string.Equals(f.Name, name, StringComparison.OrdinalIgnoreCase)).Select(f => (RDOFolder)new RDOFolder2(session, f)).FirstOrDefault()
                : new RDOFolder2(session, List[Convert.ToInt32(index) - 1]);
        public RDOFolder Add(string name, object folderType = null) =>
            new RDOFolder2(session, parent.AddFolder(name, folderType == null ? parent.DefaultItemKind : Store.KindOfFolderType(Convert.ToInt32(folderType))));
        /// <summary>The subfolders as a table (see MAPITable).</summary>
        public MAPITable MAPITable => new MAPITable(() => this.Cast<_MAPIProp>());
        public IEnumerator GetEnumerator() => List.Select(f => (RDOFolder)new RDOFolder2(session, f)).GetEnumerator();
    }

    public class RDOItems : IEnumerable
    {
        readonly RDOSession session;
        readonly StoreFolder folder;
        List<RDOMail> list;
        int pos;
        internal RDOItems(RDOSession session, StoreFolder folder) { this.session = session; this.folder = folder; }
        /// <summary>
        /// The items are read on first use and then kept, so items added or deleted afterwards are
        /// not seen until Remove clears the list; Redemption's collection follows the folder's
        /// contents.
        /// </summary>
        List<RDOMail> List => list ?? (list = folder.Items().Select(i => RDOMail.Wrap(session, i)).ToList());
        public int Count => List.Count;
        [System.Runtime.CompilerServices.IndexerName("Index")]
        public RDOMail this[object index] => List[Convert.ToInt32(index) - 1];
        public RDOMail Item(object index) => this[index];
        public RDOMail Add(object type = null)
        {
            var kind = folder.DefaultItemKind;
            if (type is string messageClass)
            {
                var item = RDOMail.Wrap(session, folder.NewItem(KindOf(messageClass, kind)));
                item.MessageClass = messageClass;
                return item;
            }
            if (type != null) kind = (ItemKind)Convert.ToInt32(type);
            return RDOMail.Wrap(session, folder.NewItem(kind));
        }
        static ItemKind KindOf(string messageClass, ItemKind fallback)
        {
            foreach (ItemKind k in Enum.GetValues(typeof(ItemKind)))
                if (messageClass.StartsWith(StoreItem.DefaultMessageClass(k), StringComparison.OrdinalIgnoreCase)) return k;
            return fallback;
        }
        public RDOMail GetFirst() { pos = 0; return GetNext(); }
        public RDOMail GetNext() => pos < List.Count ? List[pos++] : null;
        /// <summary>Restrict and Find take a filter as [Property] = 'value' parts joined with AND.</summary>
        string lastFilter;
        public RDOMail Find(string filter)
        {
            lastFilter = filter;
            pos = List.FindIndex(m => Filter.Matches(m, filter)) + 1;
            return pos > 0 ? List[pos - 1] : null;
        }
        public RDOMail FindNext()
        {
            var next = List.Skip(pos).ToList().FindIndex(m => Filter.Matches(m, lastFilter));
            if (next < 0) { pos = List.Count; return null; }
            pos += next + 1;
            return List[pos - 1];
        }
        public RDOItems Restrict(string filter) => new RDOItems(session, folder) { list = List.Where(m => Filter.Matches(m, filter)).ToList() };
        public void Remove(int index) { List[index - 1].Delete(); list = null; }
        public MAPITable MAPITable => new MAPITable(() => this.Cast<_MAPIProp>());
        public IEnumerator GetEnumerator() => List.GetEnumerator();
    }

    static class Filter
    {
        public static bool Matches(_MAPIProp row, string filter)
        {
            foreach (var part in System.Text.RegularExpressions.Regex.Split(filter ?? "", @"\s+AND\s+", System.Text.RegularExpressions.RegexOptions.IgnoreCase))
            {
                var isNull = System.Text.RegularExpressions.Regex.Match(part.Trim(), @"^\(?\s*(?:\[(?<p>[^\]]+)\]|""(?<p>[^""]+)""|(?<p>\S+))\s+IS\s+(?<not>NOT\s+)?NULL\s*\)?$", System.Text.RegularExpressions.RegexOptions.IgnoreCase);
                if (isNull.Success)
                {
                    var p = isNull.Groups["p"].Value;
                    if ((Value(row, p) == null) == isNull.Groups["not"].Success) return false;
                    continue;
                }
                var m = System.Text.RegularExpressions.Regex.Match(part.Trim(), @"^\(?\s*(?:\[(?<p>[^\]]+)\]|""(?<p>[^""]+)""|(?<p>\S+))\s*(?<op>=|<>)\s*'(?<v>[^']*)'\s*\)?$");
                // A part in any other form (OR, <, >, LIKE, functions) is skipped and so matches
                // every row; Redemption evaluates such conditions.
                if (!m.Success) continue;
                var value = Convert.ToString(Value(row, m.Groups["p"].Value));
                var equal = string.Equals(value ?? "", m.Groups["v"].Value, StringComparison.OrdinalIgnoreCase);
                if (equal != (m.Groups["op"].Value == "=")) return false;
            }
            return true;
        }

        /// <summary>A column of a row: an item's property, or a folder's name, path, entry id or own property.</summary>
        public static object Value(_MAPIProp row, string p)
        {
            if (row is RDOFolder f)
                switch (p.Replace("urn:schemas:httpmail:", "").ToLowerInvariant())
                {
                    case "entryid": return f.EntryID;
                    case "name": case "displayname": return f.Name;
                    case "folderpath": return f.FolderPath;
                    default: return f[p];
                }
            var mail = (RDOMail)row;
            if (p.Equals("EntryID", StringComparison.OrdinalIgnoreCase)) return mail.EntryID;
            return mail[p.StartsWith("http") ? p : PropName(mail, p)];
        }

        static object PropName(RDOMail mail, string name) =>
            mail.item.Properties.ContainsKey(name) || mail.item.FindUserProperty(name) == null ? "urn:schemas:httpmail:" + name : name;
    }

    /// <summary>A folder's contents table.</summary>
    public class MAPITable
    {
        readonly Func<IEnumerable<_MAPIProp>> rowsOf;
        internal MAPITable(Func<IEnumerable<_MAPIProp>> rowsOf) { this.rowsOf = rowsOf; }
        /// <summary>Runs "SELECT Count(*) | columns FROM Folder [WHERE filter]" over the items; the filter as Restrict takes it,
        /// with "property IS [NOT] NULL" parts too. The answer is a recordset as ADO's: BOF, EOF, MoveNext, Fields(name or index).Value.</summary>
        public object ExecSQL(string sql)
        {
            var m = System.Text.RegularExpressions.Regex.Match(sql ?? "", @"^\s*SELECT\s+(?<cols>.+?)\s+FROM\s+Folder(?:\s+WHERE\s+(?<where>.*?))?\s*$",
                System.Text.RegularExpressions.RegexOptions.IgnoreCase | System.Text.RegularExpressions.RegexOptions.Singleline);
            if (!m.Success) throw new ArgumentException("Not a query on the folder: " + sql);
            var rows = rowsOf().Where(i => Filter.Matches(i, m.Groups["where"].Value)).ToList();
            var cols = m.Groups["cols"].Value.Split(',').Select(c => c.Trim().Trim('"')).ToList();
            if (cols.Count == 1 && cols[0].Replace(" ", "").Equals("Count(*)", StringComparison.OrdinalIgnoreCase))
                return new Recordset(cols, new List<object[]> { new object[] { rows.Count } });
            return new Recordset(cols, rows.Select(i => cols.Select(c => Filter.Value(i, c)).ToArray()).ToList());
        }
    }

    /// <summary>The rows a MAPITable query answers, read as an ADO recordset is.</summary>
    public class Recordset
    {
        readonly List<string> columns;
        readonly List<object[]> rows;
        int pos;
        internal Recordset(List<string> columns, List<object[]> rows) { this.columns = columns; this.rows = rows; }
        public bool BOF => rows.Count == 0 || pos < 0;
        public bool EOF => pos >= rows.Count;
        public int RecordCount => rows.Count;
        public void MoveNext() => pos++;
        public Field Fields(object index)
        {
            var i = index is string name ? columns.FindIndex(c => c.Equals(name, StringComparison.OrdinalIgnoreCase)) : Convert.ToInt32(index);
            return new Field(rows[pos][i]);
        }
    }

    public class Field
    {
        internal Field(object value) { Value = value; }
        public object Value { get; }
    }
}
