// Stand-in for Redemption's RDO library (Extended MAPI for .NET): the session, stores and folders over
// the same file mail store as the Outlook stand-in (stubs/Outlook.MailStore). There is no COM here:
// CreateObject("Redemption.RDOSession") and New RDOSession make this class.
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using MailStore;

namespace Redemption
{
    public interface IRDOSession
    {
        RDOFolder GetDefaultFolder(rdoDefaultFolders folderType);
        RDOMail GetMessageFromID(string entryIDMessage, object entryIDStore = null, object flags = null);
        RDOFolder GetFolderFromID(string entryIDFolder, object entryIDStore = null, object flags = null);
        RDOMail GetMessageFromMsgFile(string fileName, object createNew = null);
        RDOAddressBook AddressBook { get; }
        rdoExchangeConnectionMode ExchangeConnectionMode { get; }
    }

    [ProgId("Redemption.RDOSession")]
    public partial class RDOSession : IRDOSession
    {
        public bool LoggedOn { get; private set; }
        public object MAPIOBJECT { get; set; }
        public bool Offline => false;
        public rdoExchangeConnectionMode ExchangeConnectionMode => rdoExchangeConnectionMode.olNoExchange;
        public string ProfileName => Store.StoreName;
        public RDOAddressEntry CurrentUser => new RDOAddressEntry(Environment.UserName, Environment.UserName + "@localhost");
        public RDOStores Stores => new RDOStores(this);
        public RDOStore DefaultStore => new RDOStore2(this);
        public RDOCategories Categories { get; } = new RDOCategories();
        public RDOAddressBook AddressBook => new RDOAddressBook();
        public RDOAccounts Accounts => new RDOAccounts();
        public int OutlookVersion => 16;

        /// <summary>
        /// Every argument is ignored and no profile is opened: this only sets LoggedOn, unlike
        /// Redemption, where Logon opens the named MAPI profile.
        /// </summary>
        public void Logon(object profileName = null, object password = null, object showDialog = null, object newSession = null, object parentWindowHandle = null, object noMailbox = null) => LoggedOn = true;
        public void Logoff() => LoggedOn = false;

        public RDOFolder GetDefaultFolder(rdoDefaultFolders folderType) => new RDOFolder2(this, Store.GetDefaultFolder((int)folderType));

        public RDOMail GetMessageFromID(string entryIDMessage, object entryIDStore = null, object flags = null)
        {
            // The store entry ID and flags are ignored; the message is looked up in the one file
            // store by its entry ID alone.
            var item = Store.FindItem(entryIDMessage);
            if (item == null) throw new COMException("MAPI_E_NOT_FOUND: " + entryIDMessage);
            return RDOMail.Wrap(this, item);
        }

        public RDOFolder GetFolderFromID(string entryIDFolder, object entryIDStore = null, object flags = null)
        {
            var folder = Store.FindFolder(entryIDFolder);
            if (folder == null) throw new COMException("MAPI_E_NOT_FOUND: " + entryIDFolder);
            return new RDOFolder2(this, folder);
        }

        public RDOFolder GetFolderFromPath(string path)
        {
            var folder = Store.FindFolderByPath(path);
            if (folder == null) throw new COMException("MAPI_E_NOT_FOUND: " + path);
            return new RDOFolder2(this, folder);
        }

        /// <summary>Opens a .msg file; here a message file is a store item file that lives outside the store.</summary>
        public RDOMail GetMessageFromMsgFile(string fileName, object createNew = null)
        {
            if (createNew is bool b && b || !File.Exists(fileName))
                return new RDOMail(this, Store.GetDefaultFolder(16).NewItem(ItemKind.Mail)) { msgFile = fileName };
            var item = StoreItem.Load(fileName);
            return new RDOMail(this, item) { msgFile = fileName };
        }

        public RDOAddressEntry GetAddressEntryFromID(string entryID, object flags = null) => new RDOAddressEntry(entryID, entryID);
        public RDOFolder PickFolder() { var f = Store.PickFolder(); return f == null ? null : new RDOFolder2(this, f); }
    }

    public class RDOStore
    {
        protected readonly RDOSession session;
        internal RDOStore(RDOSession session) { this.session = session; }
        public string EntryID => Store.StoreID;
        public string StoreID => Store.StoreID;
        public string Name => Store.StoreName;
        public TxStoreKind StoreKind => TxStoreKind.skPstUnicode;
        public RDOFolder RootFolder => new RDOFolder2(session, Store.Root);
        public RDOFolder IPMRootFolder => RootFolder;
        public RDOFolder GetDefaultFolder(rdoDefaultFolders folderType) => session.GetDefaultFolder(folderType);
        public object Session => session;
        public RDOFolder SearchRootFolder => RootFolder;
        public RDOMail GetMessageFromID(string entryID, object flags = null) => session.GetMessageFromID(entryID);
        public RDOFolder GetFolderFromPath(string path) => session.GetFolderFromPath(path);
    }

    public class RDOStore2 : RDOStore
    {
        internal RDOStore2(RDOSession session) : base(session) { }
    }

    public class RDOStores : IEnumerable
    {
        readonly RDOSession session;
        internal RDOStores(RDOSession session) { this.session = session; }
        /// <summary>
        /// One store is always reported and the indexer below ignores its index, unlike Redemption,
        /// which lists every store of the profile.
        /// </summary>
        public int Count => 1;
        [System.Runtime.CompilerServices.IndexerName("Index")]
        public RDOStore this[object index] => new RDOStore2(session);
        public RDOStore Item(object index, object unused = null) => this[index];
        public RDOStore DefaultStore => new RDOStore(session);
        public IEnumerator GetEnumerator() { yield return new RDOStore2(session); }
    }

    public class RDOAddressEntry
    {
        internal RDOAddressEntry(string name, string address) { Name = name; Address = address; SMTPAddress = address; }
        public string Name { get; }
        public string Address { get; }
        public string SMTPAddress { get; }
        public string Type => "SMTP";
        public string EntryID => Address;
        public string Alias => Name;
        /// <summary>An entry's fields: display name, address, address type and SMTP address.</summary>
        public object this[object propTag]
        {
            get
            {
                switch (PropertyTags.KeyOf(propTag))
                {
                    case "FullName": return Name;
                    case "0x3002": return Type;
                    case "0x3003": case "0x39FE": return SMTPAddress;
                    // Any other property tag gives null here, where Redemption reads the property
                    // from MAPI.
                    default: return null;
                }
            }
        }
        public string FirstName => Name.Split(' ')[0];
        public string LastName => Name.Contains(" ") ? Name.Substring(Name.IndexOf(' ') + 1) : "";
        public string CompanyName => "";
        public string Department => "";
        public string BusinessTelephoneNumber => "";
        public string MobileTelephoneNumber => "";
        public string StreetAddress => "";
        public string PostalCode => "";
        public string City => "";
        /// <summary>The contact in the store whose e-mail address is this entry's, or null.</summary>
        public RDOContactItem GetContact()
        {
            var session = new RDOSession();
            var item = Store.AllFolders().Where(f => f.DefaultItemKind == ItemKind.Contact).SelectMany(f => f.Items())
                .FirstOrDefault(i => string.Equals(i.Get("Email1Address", ""), Address, StringComparison.OrdinalIgnoreCase));
            return item == null ? null : (RDOContactItem)RDOMail.Wrap(session, item);
        }
    }

    public partial class RDOAddressBook
    {
        /// <summary>
        /// No lookup is done: the entry's name and address are both the given text, whereas
        /// Redemption resolves the name against the address book.
        /// </summary>
        public RDOAddressEntry ResolveName(string name, object showDialog = null, object parentWnd = null) => new RDOAddressEntry(name, name);
        /// <summary>The address book dialog: nobody picks anyone here, so it returns no recipients.</summary>
        public RDORecipients ShowAddressBook(object recipients = null, object title = null, object oneAddress = null, object forceResolution = null,
            object recipLists = null, object toLabel = null, object ccLabel = null, object bccLabel = null, object parentWindow = null) => null;
    }

    public partial class RDOAccounts : IEnumerable
    {
        /// <summary>
        /// No accounts are ever listed, unlike Redemption, which enumerates the profile's accounts.
        /// </summary>
        public int Count => 0;
        public IEnumerator GetEnumerator() { yield break; }
    }

    /// <summary>Outlook's master category list.</summary>
    public class RDOCategories : IEnumerable
    {
        readonly List<RDOCategory> list = new List<RDOCategory>();
        public int Count => list.Count;
        [System.Runtime.CompilerServices.IndexerName("Index")]
        public RDOCategory this[object index] =>
            index is string n ? list.FirstOrDefault(c => string.Equals(c.Name, n, StringComparison.OrdinalIgnoreCase)) : list[Convert.ToInt32(index) - 1];
        public RDOCategory Item(object index) => this[index];
        /// <summary>
        /// The color and shortcut key are ignored, so a new category keeps Color 0.
        /// </summary>
        public RDOCategory Add(string name, object color = null, object shortcutKey = null)
        {
            var c = this[name];
            if (c == null) list.Add(c = new RDOCategory { Name = name });
            return c;
        }
        public void Remove(object index) => list.Remove(this[index]);
        public IEnumerator GetEnumerator() => list.GetEnumerator();
    }

    public class RDOCategory
    {
        public string Name { get; set; }
        public int Color { get; set; }
        public rdoCategoryShortcutKey ShortcutKey { get; set; }
    }

    /// <summary>Extended MAPI helpers.</summary>
    [ProgId("Redemption.MAPIUtils")]
    public class MAPIUtils
    {
        public object MAPIOBJECT { get; set; }
        /// <summary>
        /// The object and the create flag are ignored; the ID comes only from the GUID and the name
        /// or ID.
        /// </summary>
        public int GetIDsFromNames(object obj, string guid, object id, bool create = true) => PropertyTags.GetIDsFromNames(guid, id);
        public object HrGetOneProp(object obj, int propTag) => obj is _MAPIProp p ? p[propTag] : null;
        public void HrSetOneProp(object obj, int propTag, object value, bool save = false)
        {
            if (obj is _MAPIProp p)
            {
                p[propTag] = value;
                if (save && p is RDOMail m) m.Save();
            }
        }
        public void Cleanup() { }
    }
}
