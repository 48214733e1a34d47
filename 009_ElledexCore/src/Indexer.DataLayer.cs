using DevExpress.Xpo;
using DevExpress.Xpo.DB;

namespace Elledex.Core
{
    public sealed partial class Indexer
    {
        /// <summary>
        /// Opens the index database that the configuration names: its connection string (SQL Server,
        /// LocalDB, or an XPO provider string such as XpoProvider=SQLite;Data Source=...), else the SQL
        /// server's "elledex" database, else the local LocalDB; with none of them the index stays empty.
        /// </summary>
        public static void InitDataLayer()
        {
            var connectionString = Common.OIConfig?.SQLConnectionString;
            if (string.IsNullOrEmpty(connectionString) && !string.IsNullOrEmpty(Common.OIConfig?.SQLServerName))
                connectionString = MSSqlConnectionProvider.GetConnectionString(Common.OIConfig.SQLServerName, "elledex");
            if (string.IsNullOrEmpty(connectionString))
                connectionString = TryGetLocalDBConnectionString();

            if (string.IsNullOrEmpty(connectionString))
                InitDummy();
            else
                _store = XpoDefault.GetConnectionProvider(connectionString, AutoCreateOption.DatabaseAndSchema);

            XpoDefault.DataLayer = new SimpleDataLayer(_store);
            // The cache node in front of the store, which the index rebuilds reset (ResetDataCacheNode).
            _cacheNode = new DataCacheNode();
        }
    }
}
