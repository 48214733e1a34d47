// Stand-in for Redemption (see RDOSession.cs): a mail account, looked up by name in the session's accounts;
// a folder found by its entry id alone, as the newer folder interface; the mail accounts in their order;
// the address book's lists.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;

namespace Redemption
{
    public partial class RDOAccount
    {
        public string Name { get; set; }
    }

    public partial class RDOAccounts
    {
        /// <summary>The account with this name (or 1-based number); null where there is none.</summary>
        public RDOAccount this[object index] => index is string name
            ? this.Cast<RDOAccount>().FirstOrDefault(a => string.Equals(a.Name, name, StringComparison.OrdinalIgnoreCase))
            : this.Cast<RDOAccount>().ElementAtOrDefault(Convert.ToInt32(index) - 1);
    }

    public interface IRDOFolder2
    {
        string StoreID { get; }
        string EntryID { get; }
    }

    public partial class RDOFolder : IRDOFolder2 { }

    public partial class RDOSession
    {
        /// <summary>The folder with this entry id, whichever store holds it.</summary>
        public RDOFolder GetFolderFromIDEx(string entryIDFolder, object entryIDStore = null, object flags = null) => GetFolderFromID(entryIDFolder, entryIDStore, flags);
    }

    public enum rdoAccountCategory { acStore = 1, acMail = 2, acAddressBook = 4 }
    public enum rdoAccountType { atExchange = 0, atPOP3 = 1, atIMAP = 2, atHTTP = 3, atEAS = 4, atOther = 5 }

    public partial class RDOAccount
    {
        public rdoAccountType AccountType { get; set; } = rdoAccountType.atPOP3;
    }

    /// <summary>The accounts of one category in the order Outlook uses them.</summary>
    public interface IRDOAccountOrderList : IEnumerable
    {
        int Count { get; }
    }

    class RDOAccountOrderList : List<RDOAccount>, IRDOAccountOrderList { }

    public partial class RDOAccounts
    {
        /// <summary>The profile's mail accounts, in their order.</summary>
        public IRDOAccountOrderList GetOrder(rdoAccountCategory category)
        {
            var list = new RDOAccountOrderList();
            list.AddRange(this.Cast<RDOAccount>());
            return list;
        }
    }

    public class RDOAddressList
    {
        public string Name { get; set; }
    }

    public partial class RDOAddressBook
    {
        /// <summary>The global address list.</summary>
        public RDOAddressList GAL { get; } = new RDOAddressList { Name = "Globale Adressliste" };
        /// <summary>The list the address book dialog opens with.</summary>
        public RDOAddressList DefaultAddressList { get; set; }
    }
}
