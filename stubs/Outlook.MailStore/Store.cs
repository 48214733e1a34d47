// Stand-in for Outlook's mail store (the MAPI message store behind Outlook and Redemption): one small
// store kept in files under the user's local application data (<LocalApplicationData>/Elledex.MailStore,
// or the folder that the MAILSTORE_PATH variable names). A folder is a directory holding a ".folder" file;
// an item is an "<EntryID>.item" XML file with its properties and user properties.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;

namespace MailStore
{
    public static partial class Store
    {
        public const string StoreID = "0000000038A1BB1005E5101AA1BB08002B2A56C20000456C6C65646578";
        public const string StoreName = "Elledex";

        public static string RootPath
        {
            get
            {
                var path = Environment.GetEnvironmentVariable("MAILSTORE_PATH");
                if (string.IsNullOrEmpty(path))
                    path = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "Elledex.MailStore");
                return path;
            }
        }

        public static string NewEntryID() => "00000000" + Guid.NewGuid().ToString("N").ToUpperInvariant();

        /// <summary>The top folder of the store; made with the default folders on first use.</summary>
        public static StoreFolder Root
        {
            get
            {
                var root = new StoreFolder(RootPath);
                if (!File.Exists(Path.Combine(RootPath, StoreFolder.MetaFile)))
                {
                    Directory.CreateDirectory(RootPath);
                    root.WriteMeta("00000000" + new string('0', 24) + "00000001", StoreName, (int)ItemKind.Mail, 0);
                    foreach (var d in DefaultFolders)
                        root.AddFolder(d.Name, d.Kind, d.Id);
                }
                return root;
            }
        }

        class DefaultFolder { public int Id; public string Name; public ItemKind Kind; }

        // Ids are Outlook's OlDefaultFolders numbers (Redemption's rdoDefaultFolders share them).
        static readonly DefaultFolder[] DefaultFolders =
        {
            new DefaultFolder { Id = 3, Name = "Gelöschte Elemente", Kind = ItemKind.Mail },
            new DefaultFolder { Id = 4, Name = "Postausgang", Kind = ItemKind.Mail },
            new DefaultFolder { Id = 5, Name = "Gesendete Elemente", Kind = ItemKind.Mail },
            new DefaultFolder { Id = 6, Name = "Posteingang", Kind = ItemKind.Mail },
            new DefaultFolder { Id = 9, Name = "Kalender", Kind = ItemKind.Appointment },
            new DefaultFolder { Id = 10, Name = "Kontakte", Kind = ItemKind.Contact },
            new DefaultFolder { Id = 11, Name = "Journal", Kind = ItemKind.Journal },
            new DefaultFolder { Id = 12, Name = "Notizen", Kind = ItemKind.Note },
            new DefaultFolder { Id = 13, Name = "Aufgaben", Kind = ItemKind.Task },
            new DefaultFolder { Id = 16, Name = "Entwürfe", Kind = ItemKind.Mail },
        };

        /// <summary>The item kind of a new folder of the given default folder type (olFolderContacts makes a contact folder).</summary>
        public static ItemKind KindOfFolderType(int olDefaultFolder) =>
            DefaultFolders.FirstOrDefault(d => d.Id == olDefaultFolder)?.Kind ?? ItemKind.Mail;

        public static StoreFolder GetDefaultFolder(int id)
        {
            var folder = AllFolders().FirstOrDefault(f => f.DefaultId == id);
            if (folder == null) throw new ArgumentException("No default folder " + id);
            return folder;
        }

        public static IEnumerable<StoreFolder> AllFolders()
        {
            var root = Root;
            yield return root;
            foreach (var f in root.AllSubFolders()) yield return f;
        }

        public static StoreFolder FindFolder(string entryID) =>
            AllFolders().FirstOrDefault(f => string.Equals(f.EntryID, entryID, StringComparison.OrdinalIgnoreCase));

        /// <summary>Folder by path as Outlook writes it: \\Store\Folder\Sub (the store name may be left out).</summary>
        public static StoreFolder FindFolderByPath(string path)
        {
            var parts = (path ?? "").Split(new[] { '\\', '/' }, StringSplitOptions.RemoveEmptyEntries).ToList();
            if (parts.Count > 0 && parts[0] == StoreName) parts.RemoveAt(0);
            var folder = Root;
            foreach (var p in parts)
            {
                folder = folder.SubFolders().FirstOrDefault(f => string.Equals(f.Name, p, StringComparison.OrdinalIgnoreCase));
                if (folder == null) return null;
            }
            return folder;
        }

        public static StoreItem FindItem(string entryID)
        {
            if (string.IsNullOrEmpty(entryID) || !Directory.Exists(RootPath)) return null;
            var file = Directory.GetFiles(RootPath, entryID + StoreItem.Extension, SearchOption.AllDirectories).FirstOrDefault();
            return file == null ? null : StoreItem.Load(file);
        }
    }

    /// <summary>Item kinds, numbered as Outlook's OlItemType.</summary>
    public enum ItemKind { Mail = 0, Appointment = 1, Contact = 2, Task = 3, Journal = 4, Note = 5, Post = 6, DistList = 7 }
}
