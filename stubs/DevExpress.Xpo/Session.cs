// Stand-in for DevExpress XPO sessions: Session writes at once (or at CommitTransaction),
// UnitOfWork collects new, changed and deleted objects until CommitChanges. Objects are loaded
// from the store by class (with all persistent subclasses), kept in an identity map per session
// (read again when another session saved them since: their optimistic-lock field tells), and
// filtered and sorted in memory by the criteria evaluator.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Linq;
using System.Text;
using DevExpress.Data.Filtering;
using DevExpress.Xpo.DB;
using DevExpress.Xpo.DB.Exceptions;
using DevExpress.Xpo.Helpers;
using DevExpress.Xpo.Metadata;

namespace DevExpress.Xpo
{
    public class SortProperty
    {
        public SortProperty() { }
        public SortProperty(string propertyName, SortingDirection direction) { PropertyName = propertyName; Direction = direction; }
        public string PropertyName { get; set; }
        public SortingDirection Direction { get; set; }
    }

    public class SortingCollection : List<SortProperty>
    {
        public SortingCollection() { }
        public SortingCollection(params SortProperty[] sortProperties) : base(sortProperties ?? new SortProperty[0]) { }
    }

    public partial class Session : Component, ISessionProvider, ISupportInitialize
    {
        // The designers bracket their set-up with BeginInit/EndInit; nothing waits for it here.
        void ISupportInitialize.BeginInit() { }
        void ISupportInitialize.EndInit() { }
        [ThreadStatic] static int objectsLoading;
        readonly Dictionary<(Type, object), XPBaseObject> identityMap = new Dictionary<(Type, object), XPBaseObject>();
        protected readonly List<XPBaseObject> objectsToSave = new List<XPBaseObject>();
        protected readonly List<XPBaseObject> objectsToDelete = new List<XPBaseObject>();
        IDataLayer dataLayer;
        bool inTransaction;

        public Session() : this((IDataLayer)null) { }
        /// <summary>
        /// The disposeOnDisconnect objects are ignored in this stub, unlike XPO, which disposes
        /// them when the session disconnects.
        /// </summary>
        public Session(IDataLayer layer, params IDisposable[] disposeOnDisconnect) { dataLayer = layer; }
        public Session(IContainer container) : this() { container?.Add(this); }

        public static Session DefaultSession => XpoDefault.Session;
        Session ISessionProvider.Session => this;

        /// <summary>The data layer; without one the session takes XpoDefault.DataLayer, else XpoDefault.ConnectionString, else a store in memory.</summary>
        public IDataLayer DataLayer
        {
            get
            {
                if (dataLayer != null) return dataLayer;
                lock (typeof(XpoDefault))
                {
                    if (XpoDefault.DataLayer == null)
                        XpoDefault.DataLayer = XpoDefault.ConnectionString != null
                            ? XpoDefault.GetDataLayer(XpoDefault.ConnectionString, AutoCreateOption.DatabaseAndSchema)
                            : new SimpleDataLayer(new InMemoryDataStore());
                    return dataLayer = XpoDefault.DataLayer;
                }
            }
        }

        /// <summary>
        /// AutoCreateOption and ConnectionString are stored but never read in this stub: DataLayer
        /// goes by XpoDefault.ConnectionString and always asks for DatabaseAndSchema. XPO's Session
        /// instead uses its own ConnectionString and AutoCreateOption to connect when it has no
        /// data layer.
        /// </summary>
        public AutoCreateOption AutoCreateOption { get; set; } = AutoCreateOption.DatabaseAndSchema;
        public LockingOption LockingOption { get; set; } = LockingOption.Optimistic;
        public string ConnectionString { get; set; }
        public IDbConnection Connection => DataLayer.Connection;
        internal DataStoreBase Store => ((SimpleDataLayer)DataLayer).Store;
        internal bool IsObjectsLoading => objectsLoading > 0;
        public bool InTransaction => inTransaction;

        // ---- SQL sent by the code itself ----
        public int ExecuteNonQuery(string sql) => Store.ExecuteNonQuery(sql);
        public int ExecuteNonQuery(string sql, string[] parameterNames, object[] parameterValues) => Store.ExecuteNonQuery(sql, parameterNames, parameterValues);
        public SelectedData ExecuteQuery(string sql) => Store.ExecuteQuery(sql);
        public SelectedData ExecuteQuery(string sql, string[] parameterNames, object[] parameterValues) => Store.ExecuteQuery(sql, parameterNames, parameterValues);
        public object ExecuteScalar(string sql) => Store.ExecuteQuery(sql).ResultSet[0].Rows.FirstOrDefault()?.Values.FirstOrDefault();

        // ---- metadata ----
        public XPClassInfo GetClassInfo<T>() => XPClassInfo.Get(typeof(T));
        public XPClassInfo GetClassInfo(Type classType) => XPClassInfo.Get(classType);
        public XPClassInfo GetClassInfo(object theObject) => XPClassInfo.Get(theObject.GetType());

        public XPObjectType GetObjectType(XPBaseObject theObject)
        {
            var ci = theObject.ClassInfo;
            Store.EnsureSchema(ci);
            return new XPObjectType(Store.GetTypeId(ci), ci.FullName, ci.ClassType.Assembly.GetName().Name);
        }

        public void UpdateSchema(params Type[] types)
        {
            var classes = types == null || types.Length == 0 ? PersistentClasses.PersistentTypes : types.Select(XPClassInfo.Get);
            foreach (var ci in classes) { Store.EnsureSchema(ci); if (ci.Root.HasObjectType) Store.GetTypeId(ci); }
        }

        public void ClearDatabase() => Store.ClearDatabase();

        /// <summary>Writes the XPObjectType rows of the persistent classes (with their tables).</summary>
        public void CreateObjectTypeRecords(params XPClassInfo[] classes) => UpdateSchema(classes?.Select(c => c.ClassType).ToArray());

        /// <summary>Removes for good the rows that deferred deletion only marked.</summary>
        public PurgeResult PurgeDeletedObjects()
        {
            var purged = 0;
            foreach (var root in PersistentClasses.PersistentTypes.Where(c => c.BaseClass == null && c.DeferredDeletion && Store.TableExists(c.TableName)))
            {
                var key = DataStoreBase.Q(root.KeyProperty.MappingField);
                foreach (var sub in root.PersistentSubclasses.Where(s => Store.TableExists(s.TableName)))
                    Store.ExecuteNonQuery("DELETE FROM " + DataStoreBase.Q(sub.TableName) + " WHERE " + key + " IN (SELECT " + key + " FROM " + DataStoreBase.Q(root.TableName) + " WHERE GCRecord IS NOT NULL)");
                purged += Store.ExecuteNonQuery("DELETE FROM " + DataStoreBase.Q(root.TableName) + " WHERE GCRecord IS NOT NULL");
            }
            // Every removed root row counts as both processed and purged, and the other two counts
            // are always 0. This stub deletes marked rows without looking for references, unlike
            // XPO, which keeps deleted objects that live objects still refer to and counts them
            // apart.
            return new PurgeResult(purged, purged, 0, 0);
        }

        // ---- loading ----
        internal object GetKeyValue(XPBaseObject o)
        {
            if (o.isNew) Save(o);
            return o.ClassInfo.Root.KeyProperty.GetValue(o);
        }

        /// <summary>Loads the objects of a class and its subclasses; an extra SQL condition on the root table (alias t0) narrows them.</summary>
        internal List<XPBaseObject> Load(XPClassInfo ci, string where = null, string[] names = null, object[] values = null)
        {
            var store = Store;
            var classes = new[] { ci }.Concat(ci.PersistentSubclasses).ToList();
            foreach (var c in classes) store.EnsureSchema(c);
            var root = ci.Root;
            var tables = classes.SelectMany(c => c.Chain).Distinct().ToList();
            var keyCol = DataStoreBase.Q(root.KeyProperty.MappingField);
            var sql = new StringBuilder("SELECT t0." + keyCol);
            if (root.HasObjectType) sql.Append(", t0.ObjectType, t0.OptimisticLockField");
            var columns = new List<(int table, XPMemberInfo member)>();
            for (int i = 0; i < tables.Count; i++)
                foreach (var m in tables[i].TableMembers) { columns.Add((i, m)); sql.Append(", t" + i + "." + DataStoreBase.Q(m.MappingField)); }
            sql.Append(" FROM " + DataStoreBase.Q(root.TableName) + " t0");
            for (int i = 1; i < tables.Count; i++)
                sql.Append(" LEFT JOIN " + DataStoreBase.Q(tables[i].TableName) + " t" + i + " ON t" + i + "." + keyCol + " = t0." + keyCol);
            var conditions = new List<string>();
            if (root.DeferredDeletion) conditions.Add("t0.GCRecord IS NULL");
            if (root.HasObjectType && ci != root) conditions.Add("t0.ObjectType IN (" + string.Join(",", classes.Select(store.GetTypeId)) + ")");
            if (where != null) conditions.Add(where);
            if (conditions.Count > 0) sql.Append(" WHERE " + string.Join(" AND ", conditions));

            var rows = new List<object[]>();
            lock (store.SyncRoot)
                using (var cmd = store.Command(sql.ToString(), names, values))
                using (var r = cmd.ExecuteReader())
                    while (r.Read())
                    {
                        var row = new object[r.FieldCount];
                        for (int i = 0; i < row.Length; i++) row[i] = DataStoreBase.FromReader(DataStoreBase.SafeGet(r, i));
                        rows.Add(row);
                    }

            int first = root.HasObjectType ? 3 : 1;
            var result = new List<XPBaseObject>();
            foreach (var row in rows)
            {
                var type = root.HasObjectType && row[1] != null ? store.GetTypeById(Convert.ToInt32(row[1])) ?? ci.ClassType : ci.ClassType;
                var key = ConvertFromDb(row[0], root.KeyProperty.MemberType, null);
                XPBaseObject obj;
                lock (identityMap) identityMap.TryGetValue((root.ClassType, key), out obj);
                if (obj == null)
                {
                    objectsLoading++;
                    try { obj = (XPBaseObject)Activator.CreateInstance(type, this); }
                    finally { objectsLoading--; }
                    lock (identityMap) identityMap[(root.ClassType, key)] = obj;
                    Fill(obj, key, row, columns, first, root.HasObjectType ? row[2] : null);
                }
                else if (root.HasObjectType && obj.lockValue != (row[2] == null ? (int?)null : Convert.ToInt32(row[2])) && !IsPending(obj))
                {
                    // Another session saved the object since it was read here (its lock field moved on):
                    // its stored values replace the held ones, unless this session has changes of its own.
                    obj.BeginLoading();
                    Fill(obj, key, row, columns, first, row[2]);
                    obj.ForgetCollections();
                }
                if (!obj.isDeleted) result.Add(obj);
            }
            return result;
        }

        bool IsPending(XPBaseObject obj)
        {
            lock (objectsToSave) return objectsToSave.Contains(obj) || objectsToDelete.Contains(obj);
        }

        void Fill(XPBaseObject obj, object key, object[] row, List<(int table, XPMemberInfo member)> columns, int first, object lockField)
        {
            var ci = obj.ClassInfo;
            var own = new HashSet<string>(ci.PersistentProperties.Select(m => m.Name));
            // The object is loading since its constructor ran under IsObjectsLoading; EndLoading closes that.
            try
            {
                ci.Root.KeyProperty.SetValue(obj, key);
                obj.isNew = false;
                obj.lockValue = lockField == null ? (int?)null : Convert.ToInt32(lockField);
                for (int i = 0; i < columns.Count; i++)
                {
                    var m = columns[i].member;
                    if (!own.Contains(m.Name) || !ci.IsAssignableTo(m.Owner)) continue;
                    m.SetValue(obj, ConvertFromDb(row[first + i], m.MemberType, m.Converter));
                }
            }
            finally { obj.EndLoading(); }
            obj.DoLoaded();
        }

        object ConvertFromDb(object v, Type t, ValueConverter converter)
        {
            if (converter != null) return converter.ConvertFromStorageType(v);
            var u = Nullable.GetUnderlyingType(t) ?? t;
            if (v == null) return u != t || !t.IsValueType ? null : Activator.CreateInstance(t);
            if (typeof(XPBaseObject).IsAssignableFrom(u)) return GetObjectByKey(u, v);
            if (u.IsInstanceOfType(v)) return v;
            if (u.IsEnum) return v is string es ? Enum.Parse(u, es) : Enum.ToObject(u, Convert.ToInt64(v));
            if (u == typeof(TimeSpan)) return TimeSpan.FromSeconds(Convert.ToDouble(v));
            if (u == typeof(Guid)) return v is byte[] gb ? new Guid(gb) : new Guid(v.ToString());
            if (u == typeof(DateTime)) return Convert.ToDateTime(v, System.Globalization.CultureInfo.InvariantCulture);
            return Convert.ChangeType(v, u, System.Globalization.CultureInfo.InvariantCulture);
        }

        public T GetObjectByKey<T>(object id) => (T)GetObjectByKey(typeof(T), id);
        /// <summary>
        /// alwaysGetFromDb is ignored in this stub: an object already in the identity map is
        /// returned as held, unlike XPO, which reads it from the store again when the flag is true.
        /// </summary>
        public T GetObjectByKey<T>(object id, bool alwaysGetFromDb) => (T)GetObjectByKey(typeof(T), id);

        public object GetObjectByKey(Type classType, object id)
        {
            var ci = XPClassInfo.Get(classType);
            var rootType = ci.Root.ClassType;
            lock (identityMap) if (identityMap.TryGetValue((rootType, id), out var known)) return known.isDeleted ? null : known;
            return Load(ci, "t0." + DataStoreBase.Q(ci.Root.KeyProperty.MappingField) + " = @k", new[] { "@k" }, new[] { id }).FirstOrDefault();
        }

        public object GetObjectByKey(XPClassInfo classInfo, object id) => GetObjectByKey(classInfo.ClassType, id);

        /// <summary>
        /// alwaysGetFromDb is ignored here too, and keys with no live object are dropped from the
        /// result.
        /// </summary>
        public ICollection GetObjectsByKey(XPClassInfo classInfo, ICollection idCollection, bool alwaysGetFromDb) =>
            idCollection.Cast<object>().Select(id => GetObjectByKey(classInfo.ClassType, id)).Where(o => o != null).ToList();

        internal object Evaluate(object context, CriteriaOperator expression) =>
            new CriteriaEvaluator(JoinSource).Evaluate(context, expression);

        IEnumerable JoinSource(string typeName)
        {
            var ci = PersistentClasses.FindByName(typeName) ?? throw new InvalidOperationException("No persistent class " + typeName);
            return Load(ci);
        }

        /// <summary>The objects of a class that fit the criteria, sorted, at most top (0: all).</summary>
        public ICollection GetObjects(XPClassInfo classInfo, CriteriaOperator criteria, SortingCollection sorting, int topSelectedRecords, bool selectDeleted, bool force)
        {
            // selectDeleted and force are ignored in this stub, so objects marked by deferred
            // deletion are always left out by Load. XPO instead includes them when selectDeleted
            // is true. FindObject passes its own selectDeleted here and so ignores it as well.
            var evaluator = new CriteriaEvaluator(JoinSource);
            IEnumerable<XPBaseObject> list = Load(classInfo).Where(o => evaluator.Fit(o, criteria));
            if (sorting != null && sorting.Count > 0)
            {
                IOrderedEnumerable<XPBaseObject> ordered = null;
                foreach (var s in sorting)
                {
                    var p = CriteriaOperator.Parse(s.PropertyName.StartsWith("[") || s.PropertyName.Contains("(") ? s.PropertyName : "[" + s.PropertyName + "]");
                    Func<XPBaseObject, object> keyOf = o => evaluator.Evaluate(o, p);
                    var cmp = Comparer<object>.Create(CriteriaEvaluator.Compare);
                    ordered = ordered == null
                        ? (s.Direction == SortingDirection.Ascending ? list.OrderBy(keyOf, cmp) : list.OrderByDescending(keyOf, cmp))
                        : (s.Direction == SortingDirection.Ascending ? ordered.ThenBy(keyOf, cmp) : ordered.ThenByDescending(keyOf, cmp));
                }
                list = ordered;
            }
            if (topSelectedRecords > 0) list = list.Take(topSelectedRecords);
            return list.ToList();
        }

        public ICollection GetObjects(XPClassInfo classInfo, CriteriaOperator criteria) => GetObjects(classInfo, criteria, null, 0, false, false);

        public int GetObjectsCount(XPClassInfo classInfo, CriteriaOperator criteria) => GetObjects(classInfo, criteria).Count;

        /// <summary>An expression over the objects of a class that fit the criteria, e.g. Count() or [X].Sum() in aggregate form.</summary>
        public object Evaluate(Type objectType, CriteriaOperator expression, CriteriaOperator criteria)
        {
            var objects = GetObjects(XPClassInfo.Get(objectType), criteria).Cast<object>().ToList();
            if (expression is AggregateOperand a && a.CollectionProperty == null)
                return Evaluate(objects, new AggregateOperand(new OperandProperty("This"), a.AggregatedExpression, a.AggregateType, a.Condition));
            return objects.Count == 0 ? null : Evaluate(objects[0], expression);
        }

        public object Evaluate<T>(CriteriaOperator expression, CriteriaOperator criteria) => Evaluate(typeof(T), expression, criteria);

        public T FindObject<T>(CriteriaOperator criteria) => FindObject<T>(criteria, false);
        public T FindObject<T>(CriteriaOperator criteria, bool selectDeleted) => (T)FindObject(typeof(T), criteria, selectDeleted);
        public object FindObject(Type classType, CriteriaOperator criteria, bool selectDeleted = false) =>
            GetObjects(XPClassInfo.Get(classType), criteria, null, 1, selectDeleted, false).Cast<object>().FirstOrDefault();

        public XPQuery<T> Query<T>() => new XPQuery<T>(this);

        public bool IsNewObject(object theObject) => ((XPBaseObject)theObject).isNew;

        // ---- changes ----
        internal virtual void RegisterNewObject(XPBaseObject obj) { if (inTransaction) Enqueue(obj); }
        internal virtual void MarkChanged(XPBaseObject obj) { if (inTransaction) Enqueue(obj); }

        protected void Enqueue(XPBaseObject obj)
        {
            lock (objectsToSave) if (!objectsToSave.Contains(obj)) objectsToSave.Add(obj);
        }

        public virtual void Save(object theObject)
        {
            var obj = (XPBaseObject)theObject;
            if (inTransaction) Enqueue(obj);
            else
            {
                Store.Begin();
                try { SaveObject(obj, new HashSet<XPBaseObject>()); Store.Commit(); }
                catch { Store.Rollback(); throw; }
            }
        }

        public virtual void Delete(object theObject)
        {
            var obj = (XPBaseObject)theObject;
            if (inTransaction)
            {
                lock (objectsToSave) { objectsToSave.Remove(obj); if (!objectsToDelete.Contains(obj)) objectsToDelete.Add(obj); }
            }
            else DeleteObject(obj);
        }

        public void Reload(object theObject)
        {
            var obj = (XPBaseObject)theObject;
            if (obj.isNew) return;
            var ci = obj.ClassInfo;
            var key = ci.Root.KeyProperty.GetValue(obj);
            lock (identityMap) identityMap.Remove((ci.Root.ClassType, key));
            var fresh = Load(ci, "t0." + DataStoreBase.Q(ci.Root.KeyProperty.MappingField) + " = @k", new[] { "@k" }, new[] { key }).FirstOrDefault();
            lock (identityMap) identityMap[(ci.Root.ClassType, key)] = obj;
            if (fresh == null) return;
            obj.BeginLoading();
            try
            {
                foreach (var m in ci.PersistentProperties) m.SetValue(obj, m.GetValue(fresh));
                obj.lockValue = fresh.lockValue;
            }
            finally { obj.EndLoading(); }
            obj.ForgetCollections();
            obj.DoLoaded();
        }

        public void BeginTransaction() { inTransaction = true; }

        public void CommitTransaction()
        {
            var store = Store;
            lock (store.SyncRoot)
            {
                store.Begin();
                try
                {
                    var done = new HashSet<XPBaseObject>();
                    while (true)
                    {
                        XPBaseObject next;
                        lock (objectsToSave) next = objectsToSave.FirstOrDefault(o => !done.Contains(o));
                        if (next == null) break;
                        SaveObject(next, done);
                    }
                    List<XPBaseObject> deletes;
                    lock (objectsToSave) deletes = objectsToDelete.ToList();
                    foreach (var d in deletes) DeleteObject(d);
                    store.Commit();
                }
                catch { store.Rollback(); throw; }
                lock (objectsToSave) { objectsToSave.Clear(); objectsToDelete.Clear(); }
            }
            inTransaction = this is UnitOfWork;
        }

        /// <summary>Forgets the pending saves and deletes; loaded objects get their stored values back.</summary>
        public void DropChanges()
        {
            List<XPBaseObject> pending;
            lock (objectsToSave) { pending = objectsToSave.Concat(objectsToDelete).ToList(); objectsToSave.Clear(); objectsToDelete.Clear(); }
            foreach (var o in pending.Where(o => !o.isNew)) Reload(o);
        }

        public void RollbackTransaction()
        {
            lock (objectsToSave) { objectsToSave.Clear(); objectsToDelete.Clear(); }
            inTransaction = this is UnitOfWork;
        }

        internal protected void SetInTransaction() => inTransaction = true;

        void SaveObject(XPBaseObject obj, HashSet<XPBaseObject> done)
        {
            if (obj.isDeleted || !done.Add(obj)) return;
            var ci = obj.ClassInfo;
            var store = Store;
            store.EnsureSchema(ci);
            obj.DoSaving();
            foreach (var m in ci.PersistentProperties.Where(m => m.IsReferenceType))
                if (m.GetValue(obj) is XPBaseObject r && r.isNew) SaveObject(r, done);
            var root = ci.Root;
            var keyMember = root.KeyProperty;
            var keyCol = DataStoreBase.Q(keyMember.MappingField);
            if (obj.isNew)
            {
                foreach (var table in ci.Chain)
                {
                    var cols = new List<string>();
                    var vals = new List<object>();
                    object key = keyMember.GetValue(obj);
                    bool autoKey = table == root && keyMember.IsAutoGenerate && (key is int || key is long);
                    if (table == root && keyMember.IsAutoGenerate && key is Guid g && g == Guid.Empty) keyMember.SetValue(obj, key = Guid.NewGuid());
                    if (!autoKey) { cols.Add(keyCol); vals.Add(key); }
                    if (table == root && root.HasObjectType)
                    {
                        cols.Add("ObjectType"); vals.Add(store.GetTypeId(ci));
                        cols.Add("OptimisticLockField"); vals.Add(0);
                    }
                    foreach (var m in table.TableMembers) { cols.Add(DataStoreBase.Q(m.MappingField)); vals.Add(ToDb(m, obj)); }
                    var names = vals.Select((v, i) => "@p" + i).ToArray();
                    store.ExecuteNonQuery("INSERT INTO " + DataStoreBase.Q(table.TableName) + (cols.Count == 0 ? " DEFAULT VALUES" : " (" + string.Join(", ", cols) + ") VALUES (" + string.Join(", ", names) + ")"), names, vals.ToArray());
                    if (autoKey)
                    {
                        var newKey = Convert.ChangeType(store.ExecuteQuery("SELECT last_insert_rowid()").ResultSet[0].Rows[0].Values[0], key.GetType());
                        obj.BeginLoading();
                        try { keyMember.SetValue(obj, newKey); } finally { obj.EndLoading(); }
                    }
                }
                obj.isNew = false;
                obj.lockValue = root.HasObjectType ? 0 : (int?)null;
                lock (identityMap) identityMap[(root.ClassType, keyMember.GetValue(obj))] = obj;
            }
            else
            {
                var key = keyMember.GetValue(obj);
                foreach (var table in ci.Chain)
                {
                    var sets = new List<string>();
                    var vals = new List<object> { key };
                    foreach (var m in table.TableMembers) { vals.Add(ToDb(m, obj)); sets.Add(DataStoreBase.Q(m.MappingField) + " = @p" + (vals.Count - 1)); }
                    string where = " WHERE " + keyCol + " = @p0";
                    if (table == root && root.HasObjectType)
                    {
                        sets.Add("OptimisticLockField = COALESCE(OptimisticLockField, 0) + 1");
                        if (ci.OptimisticLocking && LockingOption != LockingOption.None) { vals.Add(obj.lockValue); where += " AND COALESCE(OptimisticLockField, 0) = COALESCE(@p" + (vals.Count - 1) + ", 0)"; }
                    }
                    if (sets.Count == 0) continue;
                    var names = vals.Select((v, i) => "@p" + i).ToArray();
                    int n = store.ExecuteNonQuery("UPDATE " + DataStoreBase.Q(table.TableName) + " SET " + string.Join(", ", sets) + where, names, vals.ToArray());
                    if (n == 0 && table == root) throw new LockingException();
                    if (table == root && root.HasObjectType)
                        obj.lockValue = Convert.ToInt32(store.ExecuteQuery("SELECT OptimisticLockField FROM " + DataStoreBase.Q(root.TableName) + " WHERE " + keyCol + " = @k", new[] { "@k" }, new[] { key }).ResultSet[0].Rows[0].Values[0]);
                }
            }
            foreach (var c in obj.LoadedCollections.Where(c => c.IsModified)) c.SaveLinks(done, SaveObject);
            obj.DoSaved();
        }

        object ToDb(XPMemberInfo m, XPBaseObject obj)
        {
            var v = m.GetValue(obj);
            return m.Converter != null ? m.Converter.ConvertToStorageType(v) : v;
        }

        void DeleteObject(XPBaseObject obj)
        {
            if (obj.isDeleted) return;
            obj.DoDeleting();
            var ci = obj.ClassInfo;
            if (!obj.isNew)
            {
                var root = ci.Root;
                var key = root.KeyProperty.GetValue(obj);
                var keyCol = DataStoreBase.Q(root.KeyProperty.MappingField);
                if (root.DeferredDeletion)
                    Store.ExecuteNonQuery("UPDATE " + DataStoreBase.Q(root.TableName) + " SET GCRecord = @g, OptimisticLockField = COALESCE(OptimisticLockField, 0) + 1 WHERE " + keyCol + " = @k",
                        new[] { "@g", "@k" }, new[] { (object)new Random().Next(1, int.MaxValue), key });
                else
                    foreach (var t in ci.Chain.Reverse())
                        Store.ExecuteNonQuery("DELETE FROM " + DataStoreBase.Q(t.TableName) + " WHERE " + keyCol + " = @k", new[] { "@k" }, new[] { key });
                foreach (var m in ci.Members.Where(m => m.IsManyToMany))
                    if (Store.TableExists(DataStoreBase.LinkTable(m)))
                        Store.ExecuteNonQuery("DELETE FROM " + DataStoreBase.Q(DataStoreBase.LinkTable(m)) + " WHERE " + DataStoreBase.Q(m.GetAssociatedMember().Name) + " = @k", new[] { "@k" }, new[] { key });
                lock (identityMap) identityMap.Remove((root.ClassType, key));
            }
            obj.isDeleted = true;
            obj.DoDeleted();
        }

        /// <summary>
        /// Disconnect does nothing in this stub, unlike XPO, which releases the session's
        /// connection to its data layer. Here the session keeps working with the same data layer.
        /// </summary>
        public void Disconnect() { }

        protected override void Dispose(bool disposing)
        {
            lock (identityMap) identityMap.Clear();
            base.Dispose(disposing);
        }
    }

    /// <summary>What PurgeDeletedObjects did: rows looked at, removed, kept, and kept because others refer to them.</summary>
    public class PurgeResult
    {
        public PurgeResult(int processed, int purged, int nonPurged, int referencedByNonDeletedObjects)
        { Processed = processed; Purged = purged; NonPurged = nonPurged; ReferencedByNonDeletedObjects = referencedByNonDeletedObjects; }
        public int Processed { get; }
        public int Purged { get; }
        public int NonPurged { get; }
        public int ReferencedByNonDeletedObjects { get; }
    }

    public partial class UnitOfWork : Session
    {
        public UnitOfWork() { SetInTransaction(); }
        public UnitOfWork(IDataLayer layer, params IDisposable[] disposeOnDisconnect) : base(layer, disposeOnDisconnect) { SetInTransaction(); }
        public UnitOfWork(IContainer container) : base(container) { SetInTransaction(); }

        public void CommitChanges() => CommitTransaction();

        public ICollection GetObjectsToSave() { lock (objectsToSave) return objectsToSave.ToList(); }
        public ICollection GetObjectsToDelete() { lock (objectsToSave) return objectsToDelete.ToList(); }
    }
}
