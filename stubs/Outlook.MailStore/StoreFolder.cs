// Stand-in for a folder of Outlook's mail store (see Store.cs): a directory with a ".folder" file.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text.RegularExpressions;

namespace MailStore
{
    public class StoreFolder
    {
        public const string MetaFile = ".folder";
        public string DirectoryPath { get; }
        Dictionary<string, string> meta;

        public StoreFolder(string directoryPath) { DirectoryPath = directoryPath; }

        Dictionary<string, string> Meta
        {
            get
            {
                if (meta == null)
                {
                    meta = new Dictionary<string, string>();
                    var file = Path.Combine(DirectoryPath, MetaFile);
                    if (File.Exists(file))
                        foreach (var line in File.ReadAllLines(file))
                        {
                            var i = line.IndexOf('=');
                            if (i > 0) meta[line.Substring(0, i)] = line.Substring(i + 1);
                        }
                }
                return meta;
            }
        }

        internal void WriteMeta(string entryID, string name, int kind, int defaultId)
        {
            meta = new Dictionary<string, string>
            {
                ["EntryID"] = entryID, ["Name"] = name, ["Kind"] = kind.ToString(), ["DefaultId"] = defaultId.ToString()
            };
            SaveMeta();
        }

        void SaveMeta() =>
            File.WriteAllLines(Path.Combine(DirectoryPath, MetaFile), Meta.Select(kv => kv.Key + "=" + kv.Value));

        string Get(string key) => Meta.TryGetValue(key, out var v) ? v : null;

        /// <summary>A property of the folder itself, by the key PropertyTags.KeyOf gives; kept in the ".folder" file
        /// as "prop:Key=Type:Value" (Outlook and Redemption read the same file).</summary>
        public object GetProperty(string key)
        {
            var line = Get("prop:" + key);
            if (line == null) return null;
            var i = line.IndexOf(':');
            return StoreItem.Parse(line.Substring(0, i), Regex.Unescape(line.Substring(i + 1)));
        }

        /// <summary>Writes the folder's properties (null removes one) over the file as it is now (another session may have written it).</summary>
        public void SetProperties(IDictionary<string, object> values)
        {
            meta = null;
            foreach (var p in values)
                if (p.Value == null) Meta.Remove("prop:" + p.Key);
                else Meta["prop:" + p.Key] = StoreItem.TypeName(p.Value) + ":" + StoreItem.Text(p.Value).Replace("\\", "\\\\").Replace("\r", "\\r").Replace("\n", "\\n");
            SaveMeta();
        }

        public string EntryID => Get("EntryID");
        public string Name { get => Get("Name"); set { Meta["Name"] = value; SaveMeta(); } }
        public string Description { get => Get("Description") ?? ""; set { Meta["Description"] = value; SaveMeta(); } }
        public ItemKind DefaultItemKind => (ItemKind)int.Parse(Get("Kind") ?? "0");
        public int DefaultId => int.Parse(Get("DefaultId") ?? "0");
        public string StoreID => Store.StoreID;

        public bool IsRoot => string.Equals(Path.GetFullPath(DirectoryPath).TrimEnd('/', '\\'),
            Path.GetFullPath(Store.RootPath).TrimEnd('/', '\\'));

        public StoreFolder Parent => IsRoot ? null : new StoreFolder(Path.GetDirectoryName(DirectoryPath.TrimEnd('/', '\\')));

        /// <summary>\\Elledex\Posteingang\Sub, as Outlook's FolderPath.</summary>
        public string FolderPath => IsRoot ? "\\\\" + Name : Parent.FolderPath + "\\" + Name;

        public IEnumerable<StoreFolder> SubFolders() =>
            Directory.Exists(DirectoryPath)
                ? Directory.GetDirectories(DirectoryPath).Where(d => File.Exists(Path.Combine(d, MetaFile)))
                    .OrderBy(d => d, StringComparer.Ordinal).Select(d => new StoreFolder(d))
                : Enumerable.Empty<StoreFolder>();

        public IEnumerable<StoreFolder> AllSubFolders()
        {
            foreach (var f in SubFolders())
            {
                yield return f;
                foreach (var s in f.AllSubFolders()) yield return s;
            }
        }

        public StoreFolder AddFolder(string name, ItemKind kind, int defaultId = 0)
        {
            var id = Store.NewEntryID();
            var dir = Path.Combine(DirectoryPath, id);
            Directory.CreateDirectory(dir);
            var folder = new StoreFolder(dir);
            folder.WriteMeta(id, name, (int)kind, defaultId);
            return folder;
        }

        /// <summary>
        /// Items come ordered by file creation time, then by path; Outlook's own folder contents
        /// have no order a caller can count on unless they are sorted.
        /// </summary>
        public IEnumerable<StoreItem> Items() =>
            Directory.Exists(DirectoryPath)
                ? Directory.GetFiles(DirectoryPath, "*" + StoreItem.Extension).OrderBy(f => File.GetCreationTimeUtc(f)).ThenBy(f => f)
                    .Select(StoreItem.Load)
                : Enumerable.Empty<StoreItem>();

        /// <summary>A new unsaved item in this folder; it is written on Save.</summary>
        public StoreItem NewItem(ItemKind kind) => new StoreItem(this, kind);

        public void Delete()
        {
            if (!IsRoot) Directory.Delete(DirectoryPath, true);
        }

        public StoreFolder MoveTo(StoreFolder target)
        {
            var dest = Path.Combine(target.DirectoryPath, Path.GetFileName(DirectoryPath.TrimEnd('/', '\\')));
            Directory.Move(DirectoryPath, dest);
            return new StoreFolder(dest);
        }

        public override bool Equals(object obj) => obj is StoreFolder f && f.EntryID == EntryID;
        public override int GetHashCode() => (EntryID ?? "").GetHashCode();
    }
}
