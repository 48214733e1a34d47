// Stand-in for DevExpress XPO's data sources for grids: XPInstantFeedbackSource and
// XPServerCollectionSource (the objects of a class through a session that the form hands in),
// and XPView (rows of expressions over the objects, grouped where a property says so).
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Linq;
using DevExpress.Data.Filtering;
using DevExpress.Xpo.DB;
using DevExpress.Xpo.Metadata;

namespace DevExpress.Xpo
{
    /// <summary>
    /// Each source here reads all of its objects at once, in the calling thread, when its list is
    /// asked for; XPO's instant-feedback and server-mode sources load in the background or fetch
    /// rows page by page.
    /// </summary>
    public enum SortDirection { None, Ascending, Descending }
    public enum LockingOption { None, Optimistic }

    public class ResolveSessionEventArgs : EventArgs
    {
        public IObjectLayer ObjectLayer => null;
        public Session Session { get; set; }
    }

    /// <summary>Stands for the object layer a source may be given instead of a session; none is here.</summary>
    public interface IObjectLayer { }

    public delegate void ResolveSessionEventHandler(object sender, ResolveSessionEventArgs e);

    /// <summary>The objects of ObjectType that fit FixedFilterCriteria, read through the session that ResolveSession gives
    /// (XpoDefault.Session when nobody answers); DismissSession hands that session back.</summary>
    public partial class XPInstantFeedbackSource : Component, IListSource
    {
        IList list;
        public XPInstantFeedbackSource() { }
        public XPInstantFeedbackSource(IContainer container) { container?.Add(this); }

        public Type ObjectType { get; set; }
        public string DisplayableProperties { get; set; }
        public string DefaultSorting { get; set; }
        public CriteriaOperator FixedFilterCriteria { get; set; }

        public string FixedFilterString
        {
            get => CriteriaOperator.ToString(FixedFilterCriteria);
            set => FixedFilterCriteria = CriteriaOperator.Parse(value);
        }

        public event EventHandler<ResolveSessionEventArgs> ResolveSession;
        public event EventHandler<ResolveSessionEventArgs> DismissSession;

        public bool ContainsListCollection => false;

        /// <summary>
        /// DisplayableProperties plays no part here, and the first list read is kept until Refresh;
        /// XPO uses the resolved session on a background thread.
        /// </summary>
        public IList GetList()
        {
            if (list != null || ObjectType == null) return list ?? new object[0];
            var e = new ResolveSessionEventArgs();
            ResolveSession?.Invoke(this, e);
            var session = e.Session ?? XpoDefault.Session;
            try
            {
                var sorting = new SortingCollection((DefaultSorting ?? "").Split(new[] { ';' }, StringSplitOptions.RemoveEmptyEntries)
                    .Select(s => s.Trim().Split(' ')).Select(p => new SortProperty(p[0], p.Length > 1 && p[1].StartsWith("desc", StringComparison.OrdinalIgnoreCase) ? SortingDirection.Descending : SortingDirection.Ascending)).ToArray());
                return list = new ArrayList(session.GetObjects(session.GetClassInfo(ObjectType), FixedFilterCriteria, sorting, 0, false, false));
            }
            finally
            {
                if (e.Session != null) DismissSession?.Invoke(this, e);
            }
        }

        /// <summary>Reads the objects again on the next GetList.</summary>
        public void Refresh() { list = null; Refreshed?.Invoke(this, EventArgs.Empty); }
    }

    public class XPServerCollectionSource : Component, IListSource
    {
        public XPServerCollectionSource() { }
        public XPServerCollectionSource(IContainer container) { container?.Add(this); }
        public XPServerCollectionSource(Session session, Type objectType) { Session = session; ObjectType = objectType; }

        public Session Session { get; set; }
        public Type ObjectType { get; set; }
        public string DisplayableProperties { get; set; }
        public CriteriaOperator FixedFilterCriteria { get; set; }
        public string FixedFilterString
        {
            get => CriteriaOperator.ToString(FixedFilterCriteria);
            set => FixedFilterCriteria = CriteriaOperator.Parse(value);
        }
        public bool ContainsListCollection => false;
        /// <summary>
        /// Every call reads all objects anew and unsorted, and DisplayableProperties is not used;
        /// XPO's server-mode source sorts, filters and pages in the database.
        /// </summary>
        public IList GetList()
        {
            if (ObjectType == null) return new object[0];
            var session = Session ?? XpoDefault.Session;
            return new ArrayList(session.GetObjects(session.GetClassInfo(ObjectType), FixedFilterCriteria));
        }
    }

    public class ViewProperty
    {
        public ViewProperty() { }
        public ViewProperty(string name, SortDirection sorting, string property, bool group, bool fetch)
        { Name = name; Sorting = sorting; Property = CriteriaOperator.Parse(property); Group = group; Fetch = fetch; }
        public ViewProperty(string name, SortDirection sorting, CriteriaOperator property, bool group, bool fetch)
        { Name = name; Sorting = sorting; Property = property; Group = group; Fetch = fetch; }
        public string Name { get; set; }
        public SortDirection Sorting { get; set; }
        public CriteriaOperator Property { get; set; }
        public bool Group { get; set; }
        public bool Fetch { get; set; }
    }

    public class ViewPropertiesCollection : List<ViewProperty> { }

    /// <summary>A table with one column per view property and one row per object (or per group, where
    /// properties group: the other properties are then aggregates such as Count() or [X].Sum()).</summary>
    public partial class XPView : Component, IListSource
    {
        public XPView() { }
        public XPView(IContainer container) { container?.Add(this); }
        public XPView(Session session, Type objType) { Session = session; ObjectType = objType; }

        public Session Session { get; set; }
        public Type ObjectType { get; set; }
        public ViewPropertiesCollection Properties { get; } = new ViewPropertiesCollection();
        public SortingCollection Sorting { get; set; } = new SortingCollection();
        public CriteriaOperator Criteria { get; set; }
        public string CriteriaString
        {
            get => CriteriaOperator.ToString(Criteria);
            set => Criteria = CriteriaOperator.Parse(value);
        }

        public void AddProperty(string name, string property, bool group = false, bool fetch = true, SortDirection sorting = SortDirection.None) =>
            Properties.Add(new ViewProperty(name, sorting, property, group, fetch));

        public bool ContainsListCollection => false;
        /// <summary>
        /// Binds the rows of a DataTable, so the items are DataRowView; XPO's XPView is itself the
        /// list, and its items are ViewRecord objects.
        /// </summary>
        public IList GetList() => ((IListSource)GetTable()).GetList();

        public DataTable GetTable()
        {
            var session = Session ?? XpoDefault.Session;
            var objects = session.GetObjects(session.GetClassInfo(ObjectType), Criteria, Sorting, 0, false, false).Cast<object>().ToList();
            var props = Properties.Where(p => p.Fetch).ToList();
            var table = new DataTable(ObjectType?.Name);
            foreach (var p in props) table.Columns.Add(p.Name, typeof(object));
            // Groups are formed in memory from the text of the grouped values, where XPO sends
            // GROUP BY to the database.
            IEnumerable<IList<object>> groups = props.Any(p => p.Group)
                ? objects.GroupBy(o => string.Join("\u0001", props.Where(p => p.Group).Select(p => Convert.ToString(session.Evaluate(o, p.Property))))).Select(g => (IList<object>)g.ToList())
                : objects.Select(o => (IList<object>)new List<object> { o });
            foreach (var g in groups)
            {
                var row = table.NewRow();
                foreach (var p in props) row[p.Name] = EvaluateOver(session, g, p) ?? DBNull.Value;
                table.Rows.Add(row);
            }
            var sort = props.Where(p => p.Sorting != SortDirection.None).Select(p => "[" + p.Name + "]" + (p.Sorting == SortDirection.Descending ? " DESC" : "")).ToList();
            if (sort.Count > 0) { table.DefaultView.Sort = string.Join(", ", sort); table = table.DefaultView.ToTable(); }
            return table;
        }

        /// <summary>Reads the view's rows, then calls back (011's dashboards hand the view on when it is loaded).</summary>
        public void LoadAsync(Action callback)
        {
            // Runs synchronously and drops the table it reads, so the callback comes on the
            // caller's thread; XPO's LoadAsync loads in the background.
            GetTable();
            callback?.Invoke();
        }

        static object EvaluateOver(Session session, IList<object> group, ViewProperty p)
        {
            if (p.Property is AggregateOperand a && a.CollectionProperty == null)
                return session.Evaluate(group, new AggregateOperand(new OperandProperty("This"), a.AggregatedExpression, a.AggregateType, a.Condition));
            return session.Evaluate(group[0], p.Property);
        }
    }
}

namespace DevExpress.Xpo
{
    /// <summary>A member that an object source (such as a dashboard's XPO data source) reads: its name and expression.</summary>
    public class XPObjectSourceProperty
    {
        public string Name { get; set; }
        public string PropertyString { get; set; }
    }

    public class XPObjectSourcePropertiesCollection : List<XPObjectSourceProperty> { }
}
