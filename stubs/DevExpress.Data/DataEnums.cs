// Stand-in for DevExpress.Data (DevExpress's data layer): the sort, summary and unbound-column kinds the
// grids use, the selection event, and RealTimeSource, which hands a grid a snapshot of its data source's
// rows (each row a proxy holding its property values) and takes a new one on Reload.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Windows.Forms;

namespace DevExpress.Data
{
    public enum ColumnSortOrder { None, Ascending, Descending }
    public enum SummaryItemType { Sum, Min, Max, Count, Average, Custom, None }
    public enum UnboundColumnType { Bound, Integer, Decimal, DateTime, String, Boolean, Object }

    public class SelectionChangedEventArgs : EventArgs
    {
        public SelectionChangedEventArgs() { }
        public SelectionChangedEventArgs(CollectionChangeAction action, int controllerRow) { Action = action; ControllerRow = controllerRow; }
        public CollectionChangeAction Action { get; }
        public int ControllerRow { get; } = -1;
    }
    public delegate void SelectionChangedEventHandler(object sender, SelectionChangedEventArgs e);

    /// <summary>Called with the result of an operation that may finish later.</summary>
    public delegate void OperationCompleted(object arguments);

    /// <summary>A property of a real-time row.</summary>
    public class RealTimePropertyDescriptor : PropertyDescriptor
    {
        readonly PropertyDescriptor source;
        public RealTimePropertyDescriptor(PropertyDescriptor source) : base(source.Name, null) { this.source = source; }
        public override Type ComponentType => typeof(RealTimeProxyForObject);
        public override bool IsReadOnly => true;
        public override Type PropertyType => source.PropertyType;
        public override bool CanResetValue(object component) => false;
        public override object GetValue(object component) => ((RealTimeProxyForObject)component).Content.TryGetValue(this, out var v) ? v : null;
        public override void ResetValue(object component) { }
        public override void SetValue(object component, object value) { }
        public override bool ShouldSerializeValue(object component) => false;
    }

    /// <summary>A row of a RealTimeSource: the values its object had when the snapshot was taken.</summary>
    public partial class RealTimeProxyForObject : CustomTypeDescriptor
    {
        internal RealTimeProxyForObject(Dictionary<RealTimePropertyDescriptor, object> content) { Content = content; }
        [Browsable(false)] public Dictionary<RealTimePropertyDescriptor, object> Content { get; }
        public override PropertyDescriptorCollection GetProperties() => new PropertyDescriptorCollection(Content.Keys.Cast<PropertyDescriptor>().ToArray());
        public override PropertyDescriptorCollection GetProperties(Attribute[] attributes) => GetProperties();
    }

    /// <summary>A snapshot's rows; a grid bound to them reads the source's fields from each row.</summary>
    internal class RealTimeRows : BindingList<RealTimeProxyForObject>, ITypedList
    {
        readonly PropertyDescriptorCollection properties;
        internal RealTimeRows(PropertyDescriptorCollection properties) { this.properties = properties; }
        public PropertyDescriptorCollection GetItemProperties(PropertyDescriptor[] listAccessors) => properties;
        public string GetListName(PropertyDescriptor[] listAccessors) => "";
    }

    /// <summary>Gives a grid snapshots of its data source's rows.</summary>
    public class RealTimeSource : Component, IListSource
    {
        object dataSource;
        IList rows;
        public RealTimeSource() { }
        public RealTimeSource(IContainer container) { container?.Add(this); }
        public object DataSource { get => dataSource; set { dataSource = value; Reload(); } }
        public string DisplayableProperties { get; set; }
        public bool UseWeakEventHandler { get; set; }
        public bool IgnoreItemEvents { get; set; }
        public bool ContainsListCollection => false;
        public IList GetList() => rows ?? (rows = Snapshot());
        public void Reload() { rows = null; Reloaded?.Invoke(this, EventArgs.Empty); }
        public event EventHandler Reloaded;

        IList Snapshot()
        {
            if (dataSource == null) return new RealTimeRows(new PropertyDescriptorCollection(new PropertyDescriptor[0]));
            var names = string.IsNullOrEmpty(DisplayableProperties) ? null : new HashSet<string>(DisplayableProperties.Split(';').Select(n => n.Trim()));
            var properties = ListBindingHelper.GetListItemProperties(dataSource).Cast<PropertyDescriptor>()
                .Where(p => names == null || names.Contains(p.Name)).Select(p => (p, new RealTimePropertyDescriptor(p))).ToList();
            // The source may be changed by another thread meanwhile (a table filled in the background):
            // a snapshot that meets a row changing under it is taken again.
            for (int attempt = 0; ; attempt++)
            {
                try
                {
                    var list = new RealTimeRows(new PropertyDescriptorCollection(properties.Select(x => (PropertyDescriptor)x.Item2).ToArray()));
                    foreach (var row in (ListBindingHelper.GetList(dataSource) as IEnumerable) ?? new object[0])
                        list.Add(new RealTimeProxyForObject(properties.ToDictionary(x => x.Item2, x => x.p.GetValue(row))));
                    return list;
                }
                catch (Exception) when (attempt < 50)
                {
                    System.Threading.Thread.Sleep(20);
                }
            }
        }
    }
}

namespace DevExpress.Data.ExpressionEditor { internal class NamespaceMarker { } }
namespace DevExpress.Data.Linq { internal class NamespaceMarker { } }
namespace DevExpress.Data.Linq.Helpers { internal class NamespaceMarker { } }
