namespace Elledex.Core
{
    public sealed partial class Indexer
    {
        /// <summary>The index's store kinds under the name the views use; Off is an index without a store.</summary>
        public static class SQLTyp
        {
            public const StoreKind SQLCE = StoreKind.SQLCE;
            public const StoreKind LocalDB = StoreKind.LocalDB;
            public const StoreKind SQL = StoreKind.SQL;
            public const StoreKind SQLITE = StoreKind.SQLITE;
            public const StoreKind Off = (StoreKind)(-1);
        }
    }
}
