// Stand-in for Redemption, the members 013 (Postbuch) calls: the store by its ID (the one local mail store;
// no Exchange public folder store exists here, so a cast to RDOExchangePublicFoldersStore gives nothing),
// and the fast shutdown of a session.
using System.Runtime.InteropServices;
using MailStore;

namespace Redemption
{
    public partial class RDOSession
    {
        public RDOStore GetStoreFromID(string entryIDStore, object flags = null)
        {
            if (entryIDStore != Store.StoreID) throw new COMException("MAPI_E_NOT_FOUND: " + entryIDStore);
            return new RDOStore2(this);
        }

        /// <summary>Ends the session at once; the stand-in's store keeps nothing open.</summary>
        public void DoFastShutdown() => Logoff();
    }

    /// <summary>An Exchange public folder store (none in the local mail store).</summary>
    public class RDOExchangePublicFoldersStore : RDOStore
    {
        internal RDOExchangePublicFoldersStore(RDOSession session) : base(session) { }
        public new TxStoreKind StoreKind => TxStoreKind.skPublicFolders;
        public bool IsCached { get; set; }
    }
}
