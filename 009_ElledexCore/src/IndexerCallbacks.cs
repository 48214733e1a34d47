using System.Text.RegularExpressions;
using DevExpress.Compression;

namespace Elledex.Core
{
    public sealed partial class Indexer
    {
        /// <summary>The small functions the indexer hands to LINQ calls.</summary>
        private sealed class IndexerCallbacks
        {
            public static readonly IndexerCallbacks Instance = new IndexerCallbacks();

            /// <summary>The leading whole number of a version text ("13.0" gives 13; none gives 0).</summary>
            internal int ParseLeadingNumber2(string version)
            {
                var match = Regex.Match(version ?? "", @"^\s*(\d+)");
                return match.Success ? int.Parse(match.Groups[1].Value) : 0;
            }

            /// <summary>The archive entry that holds the appointments table.</summary>
            internal bool IsAppointmentsZipItem2(ZipItem item) =>
                string.Equals(System.IO.Path.GetFileName(item.Name), STR_Appointments_XML, System.StringComparison.OrdinalIgnoreCase);
        }
    }

    /// <summary>The index store used while no database is configured or reachable: it keeps the index in memory only.</summary>
    public class DummyDataStore : DevExpress.Xpo.DB.InMemoryDataStore
    {
    }
}
