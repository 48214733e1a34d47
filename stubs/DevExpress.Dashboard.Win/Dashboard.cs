// Stand-in for DevExpress Dashboard (a business-intelligence engine and its WinForms viewer): a plain
// stand-in. A dashboard keeps its data sources, items (each with its dimensions and measures) and
// parameters as read from the dashboard XML (elements DataSources/*, Items/*, Parameters/Parameter); the
// viewer shows the items' names and the rows each item's data source holds (an XPO source reads its entity's
// objects from the XPO store on each load); nothing is charted.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Windows.Forms;
using System.Xml.Linq;

namespace DevExpress.DashboardCommon
{
    public enum DataProcessingMode { Server, Client }

    public interface IDashboardDataSource : IDisposable
    {
        string ComponentName { get; set; }
        string Name { get; set; }
        CalculatedFieldCollection CalculatedFields { get; }
        /// <summary>The objects the source hands the dashboard.</summary>
        object Data { get; set; }
    }

    public class CalculatedField { public string Name { get; set; } = ""; public string Expression { get; set; } = ""; public string DataMember { get; set; } = ""; }
    public class CalculatedFieldCollection : List<CalculatedField> { public void AddRange(CalculatedField[] fields) => base.AddRange(fields); }

    public abstract class DashboardDataSourceBase : IDashboardDataSource
    {
        public string ComponentName { get; set; } = "";
        public string Name { get; set; } = "";
        public CalculatedFieldCollection CalculatedFields { get; } = new CalculatedFieldCollection();
        public object Data { get; set; }
        public void Dispose() { }
    }

    public class DashboardObjectDataSource : DashboardDataSourceBase
    {
        public DashboardObjectDataSource() { }
        public DashboardObjectDataSource(string name) { Name = ComponentName = name; }
        public object DataSource { get => Data; set => Data = value; }
    }

    /// <summary>A data source over an XPO class: its entity type and the properties to load.</summary>
    public class DashboardXpoDataSource : DashboardDataSourceBase
    {
        public DashboardXpoDataSource() { }
        public DashboardXpoDataSource(string name) { Name = ComponentName = name; }
        public DevExpress.Xpo.Metadata.XPClassInfo EntityType { get; private set; }
        public DataProcessingMode DataProcessingMode { get; set; }
        public DevExpress.Xpo.XPObjectSourcePropertiesCollection Properties { get; } = new DevExpress.Xpo.XPObjectSourcePropertiesCollection();
        public void SetEntityType(Type type) => EntityType = DevExpress.Xpo.Metadata.XPClassInfo.Get(type);

        /// <summary>Reads the entity's objects anew, through a session on XPO's default data layer.</summary>
        public void Fill()
        {
            if (EntityType != null) Data = new DevExpress.Xpo.XPCollection(new DevExpress.Xpo.Session(), EntityType.ClassType);
        }
    }

    public class DashboardSqlDataSource : DashboardDataSourceBase { }

    public class DataSourceCollection : List<IDashboardDataSource> { }

    public class DataItem { public DataItem() { } public DataItem(string dataMember) { DataMember = dataMember; } public string DataMember { get; set; } = ""; public string Name { get; set; } = ""; }
    public class Dimension : DataItem { public Dimension() { } public Dimension(string dataMember) : base(dataMember) { } }
    public class Measure : DataItem { public Measure() { } public Measure(string dataMember) : base(dataMember) { } }

    public class DashboardItem { public string ComponentName { get; set; } = ""; public string Name { get; set; } = ""; }

    /// <summary>An item bound to a data source, with its dimensions and measures.</summary>
    public class DataDashboardItem : DashboardItem
    {
        public IDashboardDataSource DataSource { get; set; }
        public string DataMember { get; set; }
        public List<Dimension> Dimensions { get; } = new List<Dimension>();
        public List<Measure> Measures { get; } = new List<Measure>();
        public List<Measure> HiddenMeasures { get; } = new List<Measure>();
        public List<Dimension> HiddenDimensions { get; } = new List<Dimension>();
        public IList<Dimension> GetDimensions() => Dimensions.Concat(HiddenDimensions).ToList();
        public IList<Measure> GetMeasures() => Measures.Concat(HiddenMeasures).ToList();
        public IList<string> GetDataMembers() => GetDimensions().Select(d => d.DataMember).Concat(GetMeasures().Select(m => m.DataMember)).Distinct().ToList();
    }

    public class DashboardParameter
    {
        public DashboardParameter() { }
        /// <summary>
        /// The lookUpSettings argument is dropped in this stub, whereas DevExpress's
        /// DashboardParameter keeps it as the parameter's look-up settings.
        /// </summary>
        public DashboardParameter(string name, Type type, object value, string description, bool visible, object lookUpSettings) { Name = name; Type = type; Value = value; Description = description; Visible = visible; }
        public string Name { get; set; } = "";
        public Type Type { get; set; } = typeof(string);
        public object Value { get; set; }
        public string Description { get; set; } = "";
        public bool Visible { get; set; } = true;
    }

    public class DashboardParameterCollection : List<DashboardParameter> { }

    /// <summary>A dashboard: its data sources, items and parameters, read from and written to XML.</summary>
    public class Dashboard : IDisposable
    {
        public string Title { get; set; } = "";
        public DataSourceCollection DataSources { get; } = new DataSourceCollection();
        public List<DashboardItem> Items { get; } = new List<DashboardItem>();
        public DashboardParameterCollection Parameters { get; } = new DashboardParameterCollection();

        public void LoadFromXDocument(XDocument document)
        {
            var root = document.Root;
            Title = (string)root?.Element("Title")?.Attribute("Text") ?? "";
            DataSources.Clear(); Items.Clear(); Parameters.Clear();
            foreach (var e in root?.Element("DataSources")?.Elements() ?? Enumerable.Empty<XElement>())
            {
                var component = (string)e.Attribute("ComponentName") ?? "";
                IDashboardDataSource ds = e.Name.LocalName.Contains("Xpo") ? new DashboardXpoDataSource(component) : e.Name.LocalName.Contains("Sql") ? new DashboardSqlDataSource() : (IDashboardDataSource)new DashboardObjectDataSource(component);
                ds.ComponentName = component;
                ds.Name = (string)e.Attribute("Name") ?? component;
                foreach (var f in e.Descendants("CalculatedField")) ds.CalculatedFields.Add(new CalculatedField { Name = (string)f.Attribute("Name") ?? "", Expression = (string)f.Attribute("Expression") ?? "", DataMember = (string)f.Attribute("DataMember") ?? "" });
                DataSources.Add(ds);
            }
            foreach (var e in root?.Element("Items")?.Elements() ?? Enumerable.Empty<XElement>())
            {
                var source = (string)e.Attribute("DataSource");
                var item = source == null ? new DashboardItem() : new DataDashboardItem { DataSource = DataSources.FirstOrDefault(s => s.ComponentName == source), DataMember = (string)e.Attribute("DataMember") };
                item.ComponentName = (string)e.Attribute("ComponentName") ?? "";
                item.Name = (string)e.Attribute("Name") ?? item.ComponentName;
                if (item is DataDashboardItem d)
                {
                    foreach (var x in e.Descendants("Dimension")) d.Dimensions.Add(new Dimension((string)x.Attribute("DataMember") ?? "") { Name = (string)x.Attribute("Name") ?? "" });
                    foreach (var x in e.Descendants("Measure")) d.Measures.Add(new Measure((string)x.Attribute("DataMember") ?? "") { Name = (string)x.Attribute("Name") ?? "" });
                }
                Items.Add(item);
            }
            // The parameter's type is never read here, so every loaded parameter keeps
            // typeof(string) and its Value is the attribute's string or null, whereas DevExpress
            // restores each parameter's declared type and typed value; Visible is false only for
            // the exact text "false".
            foreach (var e in root?.Element("Parameters")?.Elements("Parameter") ?? Enumerable.Empty<XElement>())
                Parameters.Add(new DashboardParameter { Name = (string)e.Attribute("Name") ?? "", Value = (string)e.Attribute("Value"), Description = (string)e.Attribute("Description") ?? "", Visible = (string)e.Attribute("Visible") != "false" });
        }

        public void LoadFromXml(string fileName) => LoadFromXDocument(XDocument.Load(fileName));

        /// <summary>
        /// Writes only the title, the names of data sources and items, each data item's DataSource
        /// link and each parameter's name and value; dimensions, measures, calculated fields, data
        /// members and parameter descriptions are left out, so loading a saved file gives items
        /// with no dimensions or measures, unlike DevExpress's saved layout, which keeps them.
        /// </summary>
        public XDocument SaveToXDocument() => new XDocument(new XElement("Dashboard",
            new XElement("Title", new XAttribute("Text", Title)),
            new XElement("DataSources", DataSources.Select(d => new XElement(d.GetType().Name, new XAttribute("ComponentName", d.ComponentName), new XAttribute("Name", d.Name ?? "")))),
            new XElement("Items", Items.Select(i => new XElement(i.GetType().Name, new XAttribute("ComponentName", i.ComponentName), new XAttribute("Name", i.Name ?? ""),
                i is DataDashboardItem di && di.DataSource != null ? new XAttribute("DataSource", di.DataSource.ComponentName) : null))),
            new XElement("Parameters", Parameters.Select(p => new XElement("Parameter", new XAttribute("Name", p.Name), new XAttribute("Value", Convert.ToString(p.Value) ?? ""))))));

        public void SaveToXml(string fileName) => SaveToXDocument().Save(fileName);
        public void BeginUpdate() { }
        public void EndUpdate() { }
        public bool IsDisposed { get; private set; }
        public void Dispose() { foreach (var d in DataSources) d.Dispose(); IsDisposed = true; }
    }
}

namespace DevExpress.DashboardWin
{
    using DevExpress.DashboardCommon;

    public enum ObjectDataSourceLoadingBehavior { Default, LoadAsIs }
    public class DashboardDataSourceOptions { public ObjectDataSourceLoadingBehavior ObjectDataSourceLoadingBehavior { get; set; } }

    /// <summary>Shows a dashboard: its title and items, with the number of rows of each item's data.</summary>
    public partial class DashboardViewer : Control
    {
        readonly ListBox items = new ListBox { Dock = DockStyle.Fill };
        Dashboard dashboard;
        public DashboardViewer() { Controls.Add(items); }
        public Dashboard Dashboard { get => dashboard; set { dashboard = value; ReloadData(); } }
        string fileName;
        /// <summary>The dashboard file; setting it loads the dashboard.</summary>
        public string DashboardFileName { get => fileName; set { if (string.IsNullOrEmpty(value)) fileName = value; else LoadDashboard(value); } }
        public object DashboardSource { get; set; }
        public DashboardDataSourceOptions DataSourceOptions { get; } = new DashboardDataSourceOptions();
        public bool EnableWaitForm { get; set; }
        public void LoadDashboard(string fileName) { this.fileName = fileName; var d = new Dashboard(); d.LoadFromXml(fileName); Dashboard = d; DashboardLoaded?.Invoke(this, EventArgs.Empty); }
        public void ReloadData()
        {
            items.Items.Clear();
            if (dashboard == null) return;
            if (dashboard.Title != "") items.Items.Add(dashboard.Title);
            foreach (var source in dashboard.DataSources.OfType<DashboardXpoDataSource>()) source.Fill();
            foreach (var i in dashboard.Items)
            {
                var rows = (i as DataDashboardItem)?.DataSource is DashboardDataSourceBase b && b.Data != null ? ListBindingHelper.GetList(b.Data) as System.Collections.ICollection : null;
                items.Items.Add(i.Name + (rows != null ? " (" + rows.Count + ")" : ""));
            }
        }
        public event EventHandler DashboardLoaded;
    }


    /// <summary>The dashboard viewer with designer commands (none here).</summary>
    public class DashboardControl : DashboardViewer { }
}

namespace DevExpress.Dashboard { internal class NamespaceMarker { } }
namespace DevExpress.Dashboard.Commands { internal class NamespaceMarker { } }
namespace DevExpress.Dashboard.Designer { internal class NamespaceMarker { } }
namespace DevExpress.Dashboard.Win { internal class NamespaceMarker { } }
namespace DevExpress.DataAccess.ConnectionParameters { internal class NamespaceMarker { } }
namespace DevExpress.DataAccess.Native { internal class NamespaceMarker { } }
namespace DevExpress.DataAccess.Sql { internal class NamespaceMarker { } }
namespace DevExpress.DataProcessing.InMemoryDataProcessor { internal class NamespaceMarker { } }
