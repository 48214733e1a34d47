using System.Collections.Generic;
using System.Linq;
using Elledex.Core;
using Redemption;

namespace Elledex.Forms
{
    /// <summary>The mail stores of the Outlook profile, where items are looked for by entry id.</summary>
    public static class OutlookFolderInitializer
    {
        /// <summary>The store ids of the profile's stores, the default store first.</summary>
        public static IEnumerable<string> StoreIDs
        {
            get
            {
                var session = RDOExtension.CreateRDOSession(true);
                return session.Stores.Cast<RDOStore>().Select(s => s.StoreID).ToList();
            }
        }
    }
}
