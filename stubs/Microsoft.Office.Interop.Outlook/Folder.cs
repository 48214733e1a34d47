// Stand-in for Outlook's folders and item collections (Microsoft.Office.Interop.Outlook) over the file
// mail store of stubs/Outlook.MailStore.
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using MailStore;

namespace Microsoft.Office.Interop.Outlook
{
    public class MAPIFolder
    {
        internal readonly StoreFolder folder;
        internal MAPIFolder(StoreFolder folder) { this.folder = folder; }

        public string EntryID => folder.EntryID;
        public string StoreID => folder.StoreID;
        public string Name { get => folder.Name; set => folder.Name = value; }
        public string Description { get => folder.Description; set => folder.Description = value; }
        public string FolderPath => folder.FolderPath;
        public OlItemType DefaultItemType => (OlItemType)(int)folder.DefaultItemKind;
        public string DefaultMessageClass => StoreItem.DefaultMessageClass(folder.DefaultItemKind);
        public object Parent => folder.Parent == null ? (object)new NameSpace(new Application()) : new Folder(folder.Parent);
        public Folders Folders => new Folders(folder);
        public Items Items => new Items(folder);
        /// <summary>
        /// Gives this wrapper itself, unlike Outlook, which gives the folder's underlying MAPI
        /// IUnknown object.
        /// </summary>
        public object MAPIOBJECT => this;
        public void Delete() => folder.Delete();
        /// <summary>
        /// Does nothing in this stub, unlike Outlook, which shows the folder in an explorer window.
        /// </summary>
        public void Display() { }
        public Views Views { get; } = new Views();
        public Explorer GetExplorer(object displayMode = null) => new Explorer { CurrentFolder = this };
        public MAPIFolder MoveTo(MAPIFolder target) => new Folder(folder.MoveTo(target.folder));
        public override bool Equals(object obj) => obj is MAPIFolder f && f.folder.Equals(folder);
        public override int GetHashCode() => folder.GetHashCode();
    }

    /// <summary>A folder's views, kept while the folder object lives.</summary>
    public class Views : IEnumerable
    {
        readonly List<View> list = new List<View>();
        public int Count => list.Count;
        public View this[object index] => index is string n ? list.FirstOrDefault(v => v.Name == n) : list[System.Convert.ToInt32(index) - 1];
        /// <summary>
        /// SaveOption is ignored in this stub, unlike Outlook, which uses it to set who can see the
        /// new view.
        /// </summary>
        public View Add(string Name, OlViewType ViewType, OlViewSaveOption SaveOption = OlViewSaveOption.olViewSaveOptionThisFolderEveryone)
        {
            var view = new View { Name = Name, ViewType = ViewType };
            list.Add(view);
            return view;
        }
        public IEnumerator GetEnumerator() => list.GetEnumerator();
    }

    public class View
    {
        public string Name { get; set; }
        public OlViewType ViewType { get; internal set; }
        public string XML { get; set; } = "";
        /// <summary>
        /// Save and Apply do nothing in this stub, whereas in Outlook Save stores the view and
        /// Apply shows it.
        /// </summary>
        public void Save() { }
        public void Apply() { }
    }

    public class Folder : MAPIFolder
    {
        internal Folder(StoreFolder folder) : base(folder) { }
    }

    public class Folders : IEnumerable
    {
        readonly StoreFolder parent;
        internal Folders(StoreFolder parent) { this.parent = parent; }
        List<StoreFolder> List => parent == null ? new List<StoreFolder> { Store.Root } : parent.SubFolders().ToList();
        public int Count => List.Count;
        /// <summary>1-based index or folder name.</summary>
        public MAPIFolder this[object index] =>
            index is string name
                ? List.Where(f => f.Name == name).Select(f => new Folder(f)).FirstOrDefault()
                : new Folder(List[System.Convert.ToInt32(index) - 1]);
        public MAPIFolder Add(string name, object type = null) =>
            new Folder(parent.AddFolder(name, type == null ? parent.DefaultItemKind : Store.KindOfFolderType(System.Convert.ToInt32(type))));
        public IEnumerator GetEnumerator() => List.Select(f => (MAPIFolder)new Folder(f)).GetEnumerator();
    }

    public partial class Items : IEnumerable
    {
        readonly StoreFolder folder;
        List<object> list;
        internal Items(StoreFolder folder) { this.folder = folder; }
        internal Items(StoreFolder folder, IEnumerable<object> items) { this.folder = folder; list = items.ToList(); }
        List<object> List => list ?? (list = folder.Items().Select(OutlookItem.Wrap).ToList());
        public int Count => List.Count;
        public object this[object index] => List[System.Convert.ToInt32(index) - 1];
        public object Add(object type = null) =>
            OutlookItem.Wrap(folder.NewItem(type == null ? folder.DefaultItemKind : (ItemKind)System.Convert.ToInt32(type)));
        public object GetFirst() { pos = 0; return GetNext(); }
        int pos;
        public object GetNext() => pos < List.Count ? List[pos++] : null;
        public IEnumerator GetEnumerator() => List.GetEnumerator();
    }
}
