using System.Collections.Generic;
using System.Linq;
using Redemption;
using OLFolderConfig = Elledex.Core.Configuration.Config.OutlookConfig.OLFolderConfig;

namespace Elledex.Core
{
    internal static partial class IndexerExtension
    {
        /// <summary>The entry ids of the items now in a configured folder.</summary>
        private static IEnumerable<string> EntryIDs(OLFolderConfig folder, RDOSession session) =>
            session.GetFolderFromID(folder.EntryID, folder.StoreID).Items.Cast<RDOMail>().Select(m => m.EntryID).ToList();
    }
}
