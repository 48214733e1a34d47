// Stand-in for Outlook's object model (Microsoft.Office.Interop.Outlook): the application, its MAPI
// namespace and folders over the shared file mail store of stubs/Outlook.MailStore. There is no COM
// here: CreateObject("Outlook.Application") and New Outlook.Application make this class.
using System.Linq;
using System.Runtime.InteropServices;
using MailStore;

namespace Microsoft.Office.Interop.Outlook
{
    [ProgId("Outlook.Application")]
    public partial class Application
    {
        public NameSpace Session => session ?? (session = new NameSpace(this));
        NameSpace session;
        public NameSpace GetNamespace(string type) => Session;
        public string Version => "16.0.0.0";
        public string Name => "Outlook";
        public Application Parent => this;

        public object CreateItem(OlItemType itemType)
        {
            var kind = (ItemKind)(int)itemType;
            var folder = itemType == OlItemType.olMailItem
                ? Store.GetDefaultFolder((int)OlDefaultFolders.olFolderDrafts)
                : Store.AllFolders().First(f => f.DefaultId != 0 && f.DefaultItemKind == kind);
            return OutlookItem.Wrap(folder.NewItem(kind));
        }

        public Microsoft.Office.Core.COMAddIns COMAddIns { get; } = new Microsoft.Office.Core.COMAddIns();
        public Explorer ActiveExplorer() => Explorer.Active;
        /// <summary>The item window opened last that is still open.</summary>
        public Inspector ActiveInspector() => Inspectors.Open.LastOrDefault();
        public Explorers Explorers { get; } = new Explorers();
        public Inspectors Inspectors { get; } = new Inspectors();
        /// <summary>
        /// Does nothing here, whereas Outlook closes itself.
        /// </summary>
        public void Quit() { }
    }

    public partial interface _NameSpace
    {
        Accounts Accounts { get; }
        Categories Categories { get; }
        MAPIFolder GetDefaultFolder(OlDefaultFolders folder);
        OutlookStore DefaultStore { get; }
        object GetItemFromID(string entryIDItem, object entryIDStore = null);
    }

    public partial class NameSpace : _NameSpace
    {
        public NameSpace(Application app) { Application = app; }
        public Application Application { get; }
        public Application Parent => Application;
        public string Type => "MAPI";
        public string CurrentProfileName => Store.StoreName;
        public Recipient CurrentUser => new Recipient(System.Environment.UserName, System.Environment.UserName + "@localhost");
        /// <summary>
        /// Always false in this stub, whereas Outlook reports its connection state.
        /// </summary>
        public bool Offline => false;
        public object MAPIOBJECT => this;
        /// <summary>
        /// Logon and Logoff do nothing in this stub: no profile is chosen and all arguments are
        /// ignored.
        /// </summary>
        public void Logon(object profile = null, object password = null, object showDialog = null, object newSession = null) { }
        public void Logoff() { }
        public MAPIFolder GetDefaultFolder(OlDefaultFolders folder) => new Folder(Store.GetDefaultFolder((int)folder));
        public OutlookStore DefaultStore { get; } = new OutlookStore();
        public Folders Folders => new Folders(null);
        public object GetItemFromID(string entryIDItem, object entryIDStore = null)
        {
            var item = Store.FindItem(entryIDItem);
            if (item == null) throw new COMException("Item not found: " + entryIDItem);
            return OutlookItem.Wrap(item);
        }
        public MAPIFolder GetFolderFromID(string entryIDFolder, object entryIDStore = null)
        {
            var folder = Store.FindFolder(entryIDFolder);
            if (folder == null) throw new COMException("Folder not found: " + entryIDFolder);
            return new Folder(folder);
        }
        public MAPIFolder PickFolder() { var f = Store.PickFolder(); return f == null ? null : new Folder(f); }

        /// <summary>Opens a saved item file (.msg): here a store item file kept outside the store.</summary>
        public object OpenSharedItem(string path) => OutlookItem.Wrap(StoreItem.Load(path));
        public Categories Categories { get; } = new Categories();
        public Accounts Accounts { get; } = new Accounts();
    }

    /// <summary>The mail accounts: one, the local user's, delivering into the store.</summary>
    public class Accounts : System.Collections.IEnumerable
    {
        readonly Account account = new Account();
        public int Count => 1;
        /// <summary>
        /// Any index gives the one account in this stub, whereas Outlook throws for an index out of
        /// range.
        /// </summary>
        public Account this[object index] => account;
        public System.Collections.IEnumerator GetEnumerator() { yield return account; }
    }

    public class Account
    {
        public string DisplayName => System.Environment.UserName;
        public string SmtpAddress => System.Environment.UserName + "@localhost";
        public string UserName => System.Environment.UserName;
        public OutlookStore DeliveryStore { get; } = new OutlookStore();
    }

    /// <summary>Outlook's Store object for the file store.</summary>
    public class OutlookStore
    {
        public string StoreID => Store.StoreID;
        public string DisplayName => Store.StoreName;
        public MAPIFolder GetDefaultFolder(OlDefaultFolders folder) => new Folder(Store.GetDefaultFolder((int)folder));
        public MAPIFolder GetRootFolder() => new Folder(Store.Root);
    }
}
