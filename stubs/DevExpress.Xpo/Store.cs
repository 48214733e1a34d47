// Stand-in for DevExpress XPO data stores and data layers. Every store is an SQLite database
// through Mono.Data.Sqlite: a file for "XpoProvider=SQLite;Data Source=<file>", an in-memory
// database for InMemoryDataStore. SQL that the code sends itself runs on the same database.
using System;
using System.Collections.Generic;
using System.Data;
using System.Globalization;
using System.Linq;
using System.Text.RegularExpressions;
using DevExpress.Xpo.DB.Exceptions;
using DevExpress.Xpo.Metadata;
using Mono.Data.Sqlite;

namespace DevExpress.Xpo.DB
{
    /// <summary>
    /// AutoCreateOption only decides here whether EnsureSchema creates or widens tables and
    /// columns; under None, XPO throws SchemaCorrectionNeededException when tables or columns are
    /// missing, and nothing in this file does.
    /// </summary>
    public enum AutoCreateOption { DatabaseAndSchema, SchemaOnly, None, SchemaAlreadyExists }
    public enum SortingDirection { Ascending, Descending }

    public interface IDataStore
    {
        AutoCreateOption AutoCreateOption { get; }
    }

    public class ModificationResult { }

    /// <summary>A cache node in front of a data store. The stores here answer every query from the
    /// database itself, so the node holds no rows and Reset has nothing to drop.</summary>
    public class DataCacheNode
    {
        public void Reset() { }
    }

    /// <summary>A change to the store that a generator prepared; IDataLayer.ModifyData runs it.</summary>
    public abstract class ModificationStatement
    {
        public int RecordsAffected { get; set; }
        internal abstract void Execute(DataStoreBase store);
    }

    /// <summary>Deletes rows by key from one table (and the rows of many-to-many links that name them).</summary>
    public class DeleteStatement : ModificationStatement
    {
        internal string Table, KeyColumn;
        internal object[] Keys;
        internal List<(string table, string column)> Links = new List<(string, string)>();

        internal override void Execute(DataStoreBase store)
        {
            foreach (var key in Keys)
            {
                foreach (var link in Links.Where(l => store.TableExists(l.table)))
                    store.ExecuteNonQuery("DELETE FROM " + DataStoreBase.Q(link.table) + " WHERE " + DataStoreBase.Q(link.column) + " = @k", new[] { "@k" }, new[] { key });
                if (store.TableExists(Table))
                    store.ExecuteNonQuery("DELETE FROM " + DataStoreBase.Q(Table) + " WHERE " + DataStoreBase.Q(KeyColumn) + " = @k", new[] { "@k" }, new[] { key });
            }
        }
    }

    public class SelectStatementResultRow
    {
        public SelectStatementResultRow(object[] values) { Values = values; }
        public object[] Values { get; }
    }

    public class SelectStatementResult
    {
        public SelectStatementResult(SelectStatementResultRow[] rows) { Rows = rows; }
        public SelectStatementResultRow[] Rows { get; }
    }

    public class SelectedData
    {
        public SelectedData(params SelectStatementResult[] resultSet) { ResultSet = resultSet; }
        public SelectStatementResult[] ResultSet { get; }
    }

    /// <summary>An SQLite database holding the persistent classes in XPO's table layout: one table per class,
    /// joined on the key; the root table carries ObjectType, OptimisticLockField and GCRecord; XPObjectType lists the classes.</summary>
    public abstract class DataStoreBase : IDataStore, IDisposable
    {
        readonly HashSet<Type> schemaDone = new HashSet<Type>();
        readonly Dictionary<Type, int> typeIds = new Dictionary<Type, int>();
        int transactionDepth, schemaVersion;

        protected DataStoreBase(SqliteConnection connection, AutoCreateOption autoCreateOption)
        {
            SqliteConnection = connection;
            AutoCreateOption = autoCreateOption;
            try { if (connection.State != ConnectionState.Open) connection.Open(); }
            catch (Exception e) { throw new UnableToOpenDatabaseException(connection.ConnectionString, e); }
        }

        internal SqliteConnection SqliteConnection { get; }
        internal object SyncRoot => this;
        public AutoCreateOption AutoCreateOption { get; set; }
        bool CanCreateSchema => AutoCreateOption == AutoCreateOption.DatabaseAndSchema || AutoCreateOption == AutoCreateOption.SchemaOnly;

        internal SqliteCommand Command(string sql, IList<string> names = null, IList<object> values = null)
        {
            var cmd = SqliteConnection.CreateCommand();
            cmd.CommandText = sql;
            for (int i = 0; names != null && i < names.Count; i++)
                cmd.Parameters.Add(new SqliteParameter(names[i], ToDb(values[i])));
            return cmd;
        }

        internal static object ToDb(object v)
        {
            switch (v)
            {
                case null: return DBNull.Value;
                case Enum e: return Convert.ToInt64(e);
                case TimeSpan t: return t.TotalSeconds;
                case Guid g: return g.ToString();
                case XPBaseObject o: return o.Session.GetKeyValue(o) ?? DBNull.Value;
                default: return v;
            }
        }

        static readonly Regex dateText = new Regex(@"^\d{4}-\d{2}-\d{2}[ T]\d{2}:\d{2}");

        /// <summary>Values as the reader gives them; dates that SQLite hands back as text (from MAX and the like) become DateTime again.</summary>
        internal static object FromReader(object v)
        {
            if (v is DBNull) return null;
            if (v is string s && dateText.IsMatch(s) && DateTime.TryParse(s, CultureInfo.InvariantCulture, DateTimeStyles.None, out var d)) return d;
            return v;
        }

        static readonly Regex schemaChange = new Regex(@"\b(DROP|ALTER)\s+TABLE\b", RegexOptions.IgnoreCase);

        public int ExecuteNonQuery(string sql, IList<string> names = null, IList<object> values = null)
        {
            lock (SyncRoot)
            {
                // Tables that the code drops itself are made again on next use.
                if (schemaChange.IsMatch(sql)) { schemaDone.Clear(); typeIds.Clear(); }
                using (var cmd = Command(sql, names, values)) return cmd.ExecuteNonQuery();
            }
        }

        public SelectedData ExecuteQuery(string sql, IList<string> names = null, IList<object> values = null)
        {
            lock (SyncRoot)
                using (var cmd = Command(sql, names, values))
                using (var r = cmd.ExecuteReader())
                {
                    var rows = new List<SelectStatementResultRow>();
                    while (r.Read())
                    {
                        var vals = new object[r.FieldCount];
                        for (int i = 0; i < vals.Length; i++) vals[i] = FromReader(SafeGet(r, i));
                        rows.Add(new SelectStatementResultRow(vals));
                    }
                    return new SelectedData(new SelectStatementResult(rows.ToArray()));
                }
        }

        internal static object SafeGet(IDataRecord r, int i)
        {
            try { return r.GetValue(i); }
            catch (FormatException) { return ((SqliteDataReader)r).GetString(i); }
        }

        internal void Begin() { lock (SyncRoot) { if (transactionDepth++ == 0) ExecuteNonQuery("BEGIN"); } }
        internal void Commit() { lock (SyncRoot) { if (--transactionDepth == 0) ExecuteNonQuery("COMMIT"); } }
        internal void Rollback() { lock (SyncRoot) { if (--transactionDepth == 0) ExecuteNonQuery("ROLLBACK"); } }

        static string SqlType(Type t, ValueConverter converter)
        {
            if (converter != null) t = converter.StorageType;
            t = Nullable.GetUnderlyingType(t) ?? t;
            if (typeof(XPBaseObject).IsAssignableFrom(t)) return "INTEGER";
            if (t == typeof(string) || t == typeof(Guid) || t == typeof(char)) return "TEXT";
            if (t == typeof(bool)) return "BIT";
            if (t == typeof(DateTime)) return "DATETIME";
            if (t == typeof(TimeSpan) || t == typeof(double)) return "DOUBLE";
            if (t == typeof(float)) return "REAL";
            if (t == typeof(decimal)) return "DECIMAL";
            if (t == typeof(byte[])) return "BLOB";
            if (t == typeof(long) || t == typeof(ulong)) return "BIGINT";
            return "INTEGER";
        }

        internal static string Q(string name) => "\"" + name.Replace("\"", "\"\"") + "\"";

        internal bool TableExists(string table)
        {
            lock (SyncRoot)
                using (var cmd = Command("SELECT count(*) FROM sqlite_master WHERE type='table' AND name=@n COLLATE NOCASE", new[] { "@n" }, new object[] { table }))
                    return Convert.ToInt64(cmd.ExecuteScalar()) > 0;
        }

        void EnsureTable(string table, IEnumerable<KeyValuePair<string, string>> columns)
        {
            var cols = columns.ToList();
            if (!TableExists(table))
            {
                ExecuteNonQuery("CREATE TABLE " + Q(table) + " (" + string.Join(", ", cols.Select(c => Q(c.Key) + " " + c.Value)) + ")");
                return;
            }
            var existing = new HashSet<string>(StringComparer.OrdinalIgnoreCase);
            foreach (var row in ExecuteQuery("PRAGMA table_info(" + Q(table) + ")").ResultSet[0].Rows) existing.Add((string)row.Values[1]);
            foreach (var c in cols.Where(c => !existing.Contains(c.Key)))
                ExecuteNonQuery("ALTER TABLE " + Q(table) + " ADD COLUMN " + Q(c.Key) + " " + c.Value.Replace(" PRIMARY KEY AUTOINCREMENT", "").Replace(" PRIMARY KEY", ""));
        }

        /// <summary>Creates or widens the tables of a class and its ancestors where the store's AutoCreateOption allows it.</summary>
        internal void EnsureSchema(XPClassInfo ci)
        {
            lock (SyncRoot)
            {
                if (schemaVersion != XPClassInfo.MetadataVersion) { schemaDone.Clear(); schemaVersion = XPClassInfo.MetadataVersion; }
                if (schemaDone.Contains(ci.ClassType)) return;
                if (CanCreateSchema)
                {
                    if (ci.Root.HasObjectType)
                        EnsureTable("XPObjectType", new Dictionary<string, string> { ["OID"] = "INTEGER PRIMARY KEY AUTOINCREMENT", ["TypeName"] = "TEXT", ["AssemblyName"] = "TEXT" });
                    foreach (var c in ci.Chain)
                    {
                        var key = c.Root.KeyProperty;
                        var cols = new List<KeyValuePair<string, string>>();
                        string keyType = SqlType(key.MemberType, null);
                        // SQLite numbers only an INTEGER key by itself; its integers are 64-bit, so Long keys are INTEGER too.
                        bool auto = c == c.Root && key.IsAutoGenerate && (keyType == "INTEGER" || keyType == "BIGINT");
                        cols.Add(new KeyValuePair<string, string>(key.MappingField, auto ? "INTEGER PRIMARY KEY AUTOINCREMENT" : keyType + " PRIMARY KEY"));
                        if (c == c.Root && c.HasObjectType)
                        {
                            cols.Add(new KeyValuePair<string, string>("ObjectType", "INTEGER"));
                            cols.Add(new KeyValuePair<string, string>("OptimisticLockField", "INTEGER"));
                            cols.Add(new KeyValuePair<string, string>("GCRecord", "INTEGER"));
                        }
                        cols.AddRange(c.TableMembers.Select(m => new KeyValuePair<string, string>(m.MappingField, SqlType(m.MemberType, m.Converter))));
                        EnsureTable(c.TableName, cols);
                    }
                    foreach (var m in ci.Members.Where(m => m.IsManyToMany)) EnsureLinkTable(m);
                }
                schemaDone.Add(ci.ClassType);
                // The classes it refers to and those of its associations come with it, as their tables are joined in SQL.
                foreach (var m in ci.Members)
                {
                    var other = m.IsCollection ? m.CollectionElementType : m.IsPersistent ? m.ReferenceType : null;
                    if (other != null && other.IsPersistent) EnsureSchema(other);
                }
            }
        }

        /// <summary>The intermediate table of a many-to-many association: one column per side, named after the
        /// collection whose elements it holds.</summary>
        internal static string LinkTable(XPMemberInfo m)
        {
            var other = m.GetAssociatedMember();
            if (m.Association.UseAssociationNameAsIntermediateTableName || other.Association.UseAssociationNameAsIntermediateTableName) return m.Association.Name;
            return string.Join("_", new[] { m.Name, other.Name }.OrderBy(n => n, StringComparer.Ordinal));
        }

        void EnsureLinkTable(XPMemberInfo m)
        {
            EnsureTable(LinkTable(m), new Dictionary<string, string>
            {
                ["OID"] = "INTEGER PRIMARY KEY AUTOINCREMENT",
                [m.Name] = "INTEGER",
                [m.GetAssociatedMember().Name] = "INTEGER",
                ["OptimisticLockField"] = "INTEGER",
            });
        }

        /// <summary>The XPObjectType row of a class, added when missing.</summary>
        internal int GetTypeId(XPClassInfo ci)
        {
            lock (SyncRoot)
            {
                if (typeIds.TryGetValue(ci.ClassType, out var id)) return id;
                var names = new[] { "@t" };
                var found = ExecuteQuery("SELECT OID FROM XPObjectType WHERE TypeName = @t", names, new object[] { ci.FullName }).ResultSet[0].Rows;
                if (found.Length > 0) id = Convert.ToInt32(found[0].Values[0]);
                else
                {
                    ExecuteNonQuery("INSERT INTO XPObjectType (TypeName, AssemblyName) VALUES (@t, @a)", new[] { "@t", "@a" }, new object[] { ci.FullName, ci.ClassType.Assembly.GetName().Name });
                    id = Convert.ToInt32(ExecuteQuery("SELECT last_insert_rowid()").ResultSet[0].Rows[0].Values[0]);
                }
                return typeIds[ci.ClassType] = id;
            }
        }

        internal Type GetTypeById(int id)
        {
            lock (SyncRoot)
            {
                var hit = typeIds.FirstOrDefault(p => p.Value == id);
                if (hit.Key != null) return hit.Key;
                var rows = ExecuteQuery("SELECT TypeName FROM XPObjectType WHERE OID = " + id).ResultSet[0].Rows;
                if (rows.Length == 0) return null;
                var ci = PersistentClasses.FindByName((string)rows[0].Values[0]);
                if (ci != null) typeIds[ci.ClassType] = id;
                return ci?.ClassType;
            }
        }

        internal void ClearDatabase()
        {
            lock (SyncRoot)
            {
                foreach (var row in ExecuteQuery("SELECT name FROM sqlite_master WHERE type='table' AND name NOT LIKE 'sqlite_%'").ResultSet[0].Rows)
                    ExecuteNonQuery("DROP TABLE " + Q((string)row.Values[0]));
                schemaDone.Clear();
                typeIds.Clear();
            }
        }

        public virtual void Dispose() { SqliteConnection.Dispose(); }
    }

    public abstract class ConnectionProviderSql : DataStoreBase
    {
        protected ConnectionProviderSql(SqliteConnection connection, AutoCreateOption autoCreateOption) : base(connection, autoCreateOption) { }
        public string ConnectionString { get; protected set; }
        public IDbConnection Connection => SqliteConnection;
    }

    public class SQLiteConnectionProvider : ConnectionProviderSql
    {
        public const string XpoProviderTypeString = "SQLite";

        public SQLiteConnectionProvider(IDbConnection connection, AutoCreateOption autoCreateOption)
            : base((SqliteConnection)connection, autoCreateOption) { ConnectionString = GetConnectionString(connection.ConnectionString); }

        public static string GetConnectionString(string database) =>
            database.StartsWith("Data Source=", StringComparison.OrdinalIgnoreCase) ? "XpoProvider=SQLite;" + database : "XpoProvider=SQLite;Data Source=" + database;
    }

    /// <summary>SQL Server is not here: these only build the connection strings; opening one fails as it would without a server.</summary>
    public class MSSqlConnectionProvider : ConnectionProviderSql
    {
        public const string XpoProviderTypeString = "MSSqlServer";
        MSSqlConnectionProvider() : base(null, AutoCreateOption.None) { }

        public static string GetConnectionString(string server, string database) =>
            "XpoProvider=MSSqlServer;data source=" + server + ";integrated security=SSPI;initial catalog=" + database;

        public static string GetConnectionString(string server, string userId, string password, string database) =>
            "XpoProvider=MSSqlServer;data source=" + server + ";user id=" + userId + ";password=" + password + ";initial catalog=" + database + ";Persist Security Info=true";
    }

    /// <summary>SQL Server Compact is not here either: only its connection string.</summary>
    public class MSSqlCEConnectionProvider : ConnectionProviderSql
    {
        public const string XpoProviderTypeString = "MSSqlServerCE";
        MSSqlCEConnectionProvider() : base(null, AutoCreateOption.None) { }
        public static string GetConnectionString(string database) => "XpoProvider=MSSqlServerCE;data source=" + database;
    }

    public class InMemoryDataStore : DataStoreBase
    {
        public InMemoryDataStore() : this(AutoCreateOption.DatabaseAndSchema) { }
        public InMemoryDataStore(AutoCreateOption autoCreateOption) : base(new SqliteConnection("Data Source=:memory:"), autoCreateOption) { }
    }
}

namespace DevExpress.Xpo.DB.Exceptions
{
    public class UnableToOpenDatabaseException : Exception
    {
        public UnableToOpenDatabaseException(string connectionString, Exception innerException)
            : base("Unable to open database: " + connectionString, innerException) { }
    }

    public class LockingException : Exception
    {
        public LockingException() : base("Cannot persist the object. It was modified or deleted (purged) by another application.") { }
    }
}

namespace DevExpress.Xpo
{
    using DevExpress.Xpo.DB;

    public interface IDataLayer : IDisposable
    {
        IDbConnection Connection { get; }
        AutoCreateOption AutoCreateOption { get; }
        ModificationResult ModifyData(params ModificationStatement[] dmlStatements);
    }

    public class SimpleDataLayer : IDataLayer
    {
        /// <summary>
        /// Nothing in this file reads this switch, and this data layer makes no reentrancy or
        /// cross-thread check; XPO's SimpleDataLayer throws on such use unless the switch is set.
        /// </summary>
        public static bool SuppressReentrancyAndThreadSafetyCheck { get; set; }

        public SimpleDataLayer(IDataStore provider) { Store = (DataStoreBase)provider; }
        internal DataStoreBase Store { get; }
        public IDataStore ConnectionProvider => Store;
        public IDbConnection Connection => Store.SqliteConnection;
        public AutoCreateOption AutoCreateOption => Store.AutoCreateOption;
        public void Dispose() { }

        /// <summary>Runs the statements in one transaction on the store.</summary>
        public ModificationResult ModifyData(params ModificationStatement[] dmlStatements)
        {
            Store.Begin();
            try
            {
                foreach (var statement in dmlStatements) statement.Execute(Store);
                Store.Commit();
            }
            catch { Store.Rollback(); throw; }
            return new ModificationResult();
        }
    }

    public static class XpoDefault
    {
        static Session session;
        public static IDataLayer DataLayer { get; set; }
        public static string ConnectionString { get; set; }

        /// <summary>The default session, made on first use over DataLayer.</summary>
        public static Session Session
        {
            // When DataLayer is null, the Session gets that null as it is; XPO would build a data
            // layer from ConnectionString instead.
            get { lock (typeof(XpoDefault)) return session ?? (session = new Session(DataLayer)); }
            set { lock (typeof(XpoDefault)) session = value; }
        }

        public static Guid GetNewGuid() => Guid.NewGuid();

        public static IDataLayer GetDataLayer(string connectionString, AutoCreateOption defaultAutoCreateOption) =>
            new SimpleDataLayer(GetConnectionProvider(connectionString, defaultAutoCreateOption));

        public static IDataLayer GetDataLayer(IDataStore provider) => new SimpleDataLayer(provider);

        public static IDataStore GetConnectionProvider(string connectionString, AutoCreateOption defaultAutoCreateOption) =>
            GetConnectionProvider(connectionString, defaultAutoCreateOption, out _);

        /// <summary>XpoProvider=SQLite gives a file store, XpoProvider=InMemoryDataStore one in memory; other providers
        /// name servers that are not here and fail to open.</summary>
        public static IDataStore GetConnectionProvider(string connectionString, AutoCreateOption defaultAutoCreateOption, out IDisposable[] objectsToDisposeOnDisconnect)
        {
            var parts = (connectionString ?? "").Split(';').Select(p => p.Split(new[] { '=' }, 2)).Where(p => p.Length == 2)
                .ToDictionary(p => p[0].Trim(), p => p[1].Trim(), StringComparer.OrdinalIgnoreCase);
            parts.TryGetValue("XpoProvider", out var provider);
            DataStoreBase store;
            // A Data Source given with InMemoryDataStore is ignored here, whereas XPO's in-memory
            // store loads and saves that XML file. An unknown provider gives
            // UnableToOpenDatabaseException here rather than XPO's
            // CannotFindAppropriateConnectionProviderException.
            if (string.Equals(provider, "SQLite", StringComparison.OrdinalIgnoreCase) && parts.TryGetValue("Data Source", out var file))
                store = new SQLiteConnectionProvider(new SqliteConnection("Data Source=" + file + ";Default Timeout=30"), defaultAutoCreateOption);
            else if (string.Equals(provider, "InMemoryDataStore", StringComparison.OrdinalIgnoreCase))
                store = new InMemoryDataStore(defaultAutoCreateOption);
            else
                throw new UnableToOpenDatabaseException(connectionString, new NotSupportedException("no such database server here"));
            objectsToDisposeOnDisconnect = new IDisposable[] { store };
            return store;
        }
    }
}
