// Stand-in for Redemption (see RDOSession.cs): a mail account, looked up by name in the session's accounts;
// a folder found by its entry id alone, as the newer folder interface.
using System;
using System.Linq;

namespace Redemption
{
    public class RDOAccount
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
}
