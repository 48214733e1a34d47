// Stand-in for DevExpress XPO collections: XPCollection(Of T) (a query by criteria, or one side
// of an association) and XPQuery(Of T) (LINQ over the loaded objects).
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Linq.Expressions;
using DevExpress.Data.Filtering;
using DevExpress.Xpo.DB;
using DevExpress.Xpo.Metadata;

namespace DevExpress.Xpo
{
    public abstract class XPBaseCollection : IList, IDisposable, ISupportInitialize
    {
        // A designer sets the collection up between BeginInit and EndInit (a grid may be bound to it before its
        // ObjectType is set): until EndInit it loads nothing.
        bool initializing;
        void ISupportInitialize.BeginInit() => initializing = true;
        void ISupportInitialize.EndInit() { initializing = false; items = null; }
        protected List<object> items;
        CriteriaOperator criteria;

        Session session;
        protected XPBaseCollection(Session session, XPClassInfo classInfo) { this.session = session; ObjectClassInfo = classInfo; }

        public Session Session
        {
            get => session ?? XpoDefault.Session;
            set { session = value; items = null; }
        }
        public XPClassInfo ObjectClassInfo { get; protected set; }
        internal XPBaseObject Owner { get; set; }
        internal XPMemberInfo OwnerMember { get; set; }
        internal bool IsModified { get; set; }
        public SortingCollection Sorting { get; set; } = new SortingCollection();
        public int TopReturnedObjects { get; set; }
        public bool LoadingEnabled { get; set; } = true;
        /// <summary>Removing an object from the collection deletes it in the session.</summary>
        public bool DeleteObjectOnRemove { get; set; }
        public XPClassInfo GetObjectClassInfo() => ObjectClassInfo;
        public void AddRange(IEnumerable objects) { foreach (var o in objects.Cast<object>().ToList()) Add(o); }
        public bool IsLoaded => items != null;

        public CriteriaOperator Criteria
        {
            get => criteria;
            set { criteria = value; items = null; }
        }

        public string CriteriaString
        {
            get => CriteriaOperator.ToString(criteria);
            set => Criteria = CriteriaOperator.Parse(value);
        }

        /// <summary>A filter applied in memory to the loaded objects.</summary>
        public CriteriaOperator Filter { get; set; }

        protected List<object> Items
        {
            get
            {
                if (initializing) return new List<object>();
                if (items == null) Load();
                return ReferenceEquals(Filter, null) ? items : items.Where(o => Session.Evaluate(o, Filter) is bool b && b).ToList();
            }
        }

        public void Load()
        {
            if (!LoadingEnabled) { items = items ?? new List<object>(); return; }
            if (Owner == null)
            {
                items = Session.GetObjects(ObjectClassInfo, criteria, Sorting, TopReturnedObjects, false, false).Cast<object>().ToList();
                return;
            }
            var partner = OwnerMember.GetAssociatedMember();
            if (Owner.isNew) items = new List<object>();
            else if (OwnerMember.IsManyToMany)
            {
                var table = DataStoreBase.LinkTable(OwnerMember);
                var store = Session.Store;
                Session.GetObjectType(Owner);
                store.EnsureSchema(ObjectClassInfo);
                var rows = store.TableExists(table)
                    ? store.ExecuteQuery("SELECT " + DataStoreBase.Q(OwnerMember.Name) + " FROM " + DataStoreBase.Q(table) + " WHERE " + DataStoreBase.Q(partner.Name) + " = @k",
                        new[] { "@k" }, new[] { Session.GetKeyValue(Owner) }).ResultSet[0].Rows
                    : new SelectStatementResultRow[0];
                items = rows.Select(r => Session.GetObjectByKey(ObjectClassInfo, r.Values[0])).Where(o => o != null).Distinct().ToList();
            }
            else items = Session.GetObjects(ObjectClassInfo, null).Cast<object>().Where(o => partner.GetValue(o) == Owner).ToList();
        }

        public void Reload() { items = null; }

        /// <summary>Writes the rows of a many-to-many association for the owner.</summary>
        internal void SaveLinks(HashSet<XPBaseObject> done, Action<XPBaseObject, HashSet<XPBaseObject>> save)
        {
            if (!OwnerMember.IsManyToMany || items == null) return;
            foreach (XPBaseObject o in items) if (o.isNew) save(o, done);
            var store = Session.Store;
            var table = DataStoreBase.Q(DataStoreBase.LinkTable(OwnerMember));
            var ownerCol = DataStoreBase.Q(OwnerMember.GetAssociatedMember().Name);
            var key = Session.GetKeyValue(Owner);
            store.ExecuteNonQuery("DELETE FROM " + table + " WHERE " + ownerCol + " = @k", new[] { "@k" }, new[] { key });
            foreach (XPBaseObject o in items)
                store.ExecuteNonQuery("INSERT INTO " + table + " (" + ownerCol + ", " + DataStoreBase.Q(OwnerMember.Name) + ", OptimisticLockField) VALUES (@k, @e, 0)",
                    new[] { "@k", "@e" }, new[] { key, Session.GetKeyValue(o) });
            IsModified = false;
        }

        protected void Changed(object item, bool added)
        {
            if (Owner == null) return;
            if (OwnerMember.IsManyToMany)
            {
                IsModified = true;
                Session.MarkChanged(Owner);
            }
            else OwnerMember.GetAssociatedMember().SetValue(item, added ? Owner : null);
        }

        public int Count => Items.Count;
        public object this[int index] { get => Items[index]; set => throw new NotSupportedException(); }
        public int Add(object value)
        {
            if (items == null) Load();
            if (items.Contains(value)) return items.IndexOf(value);
            items.Add(value);
            Changed(value, true);
            return items.Count - 1;
        }
        public void Remove(object value)
        {
            if (items == null) Load();
            if (!items.Remove(value)) return;
            Changed(value, false);
            if (DeleteObjectOnRemove) Session.Delete(value);
        }
        public bool Contains(object value) => Items.Contains(value);
        public int IndexOf(object value) => Items.IndexOf(value);
        public void Clear() { foreach (var o in Items.ToList()) Remove(o); }
        public void RemoveAt(int index) => Remove(Items[index]);
        public void Insert(int index, object value) => Add(value);
        public bool IsReadOnly => false;
        public bool IsFixedSize => false;
        public bool IsSynchronized => false;
        public object SyncRoot => this;
        public void CopyTo(Array array, int index) => ((ICollection)Items).CopyTo(array, index);
        public IEnumerator GetEnumerator() => Items.GetEnumerator();
        public void Dispose() { }
    }

    public class XPCollection : XPBaseCollection, IComponent
    {
        public XPCollection() : this(null, typeof(object)) { }
        public XPCollection(IContainer container) : this() { container?.Add(this); }

        public Type ObjectType
        {
            get => ObjectClassInfo.ClassType;
            set { ObjectClassInfo = XPClassInfo.Get(value); items = null; }
        }

        ISite IComponent.Site { get; set; }
        /// <summary>
        /// Handlers are thrown away, so Disposed is never raised in this stub; XPO's collection is
        /// a Component and raises Disposed when it is disposed.
        /// </summary>
        event EventHandler IComponent.Disposed { add { } remove { } }
        public XPCollection(Session session, Type objType) : base(session, XPClassInfo.Get(objType)) { }
        public XPCollection(Session session, Type objType, CriteriaOperator criteria, params SortProperty[] sortProperties) : this(session, objType)
        { Criteria = criteria; Sorting = new SortingCollection(sortProperties); }
    }

    public partial class XPCollection<T> : XPBaseCollection, IList<T>
    {
        public XPCollection() : this((Session)null) { }
        public XPCollection(Session session) : base(session, XPClassInfo.Get(typeof(T))) { }
        public XPCollection(CriteriaOperator criteria, params SortProperty[] sortProperties) : this(null, criteria, sortProperties) { }
        public XPCollection(Session session, CriteriaOperator criteria, params SortProperty[] sortProperties) : this(session)
        { Criteria = criteria; Sorting = new SortingCollection(sortProperties); }
        public XPCollection(Session session, bool loadingEnabled) : this(session) { LoadingEnabled = loadingEnabled; }

        /// <summary>A collection holding the given objects.</summary>
        public XPCollection(Session session, IEnumerable originalCollection) : this(session) { items = originalCollection.Cast<object>().ToList(); }

        internal XPCollection(Session session, XPBaseObject owner, XPMemberInfo member) : this(session) { Owner = owner; OwnerMember = member; }

        public T this[int index] { get => (T)Items[index]; set => throw new NotSupportedException(); }
        public void Add(T newObject) => base.Add(newObject);
        public bool Remove(T theObject) { bool had = Contains(theObject); base.Remove(theObject); return had; }
        public bool Contains(T item) => Items.Contains(item);
        public int IndexOf(T item) => Items.IndexOf(item);
        public void Insert(int index, T item) => Add(item);
        public void CopyTo(T[] array, int arrayIndex) => Items.Cast<T>().ToList().CopyTo(array, arrayIndex);
        public void AddRange(IEnumerable<T> objects) { foreach (var o in objects) Add(o); }
        public new IEnumerator<T> GetEnumerator() => Items.Cast<T>().GetEnumerator();
        IEnumerator<T> IEnumerable<T>.GetEnumerator() => GetEnumerator();
    }

    /// <summary>LINQ over the objects of a class: they are loaded when the query runs, then LINQ to Objects does the rest.</summary>
    public class XPQuery<T> : IOrderedQueryable<T>
    {
        readonly IQueryable<T> inner;

        public XPQuery(Session session)
        {
            Session = session ?? XpoDefault.Session;
            inner = new LazyObjects(Session).AsQueryable();
        }

        public Session Session { get; }
        public Type ElementType => typeof(T);
        public Expression Expression => inner.Expression;
        public IQueryProvider Provider => inner.Provider;
        public IEnumerator<T> GetEnumerator() => inner.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();

        class LazyObjects : IEnumerable<T>
        {
            readonly Session session;
            public LazyObjects(Session session) { this.session = session; }
            /// <summary>
            /// Each enumeration fetches every object of T again, with no criteria, sorting or limit
            /// passed to the session; XPO's XPQuery turns the expression into a query run by the
            /// data store.
            /// </summary>
            public IEnumerator<T> GetEnumerator() => session.GetObjects(XPClassInfo.Get(typeof(T)), null).Cast<T>().GetEnumerator();
            IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
        }
    }
}
