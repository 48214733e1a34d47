// Stand-in for DevExpress.XtraReports.UI.XtraReport (a report engine, not rebuilt). The layout
// (.repx) keeps the report's name, data member, filter, parameters, the fields its controls bind
// (each with its column's caption, where the layout gives one) and script as plain XML. The document made by CreateDocument lists the parameters, then one line
// per bound row (the data source, or its DataMember list, filtered by FilterString) with the fields
// the layout binds (else the row's persistent fields); the exports and the preview write that document.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using System.Xml.Linq;
using DevExpress.Data.Filtering;
using DevExpress.XtraPrinting;
using DevExpress.XtraReports.Parameters;

namespace DevExpress.XtraReports
{
    public enum ScriptLanguage { CSharp, VisualBasic, JScript }
}

namespace DevExpress.XtraReports.UI
{
    public partial class XtraReport : Component
    {
        List<string> document;

        public string Name { get; set; }
        public string DisplayName { get; set; }
        public object DataSource { get; set; }
        public string DataMember { get; set; }
        public string FilterString { get; set; }
        public bool RequestParameters { get; set; } = true;
        public ParameterCollection Parameters { get; } = new ParameterCollection();
        public ExportOptions ExportOptions { get; } = new ExportOptions();
        public ScriptLanguage ScriptLanguage { get; set; }
        public string ScriptsSource { get; set; } = "";
        /// <summary>The fields of a row the layout's controls bind (paths such as "EntryType.Name").</summary>
        public List<string> BoundFields { get; } = new List<string>();
        /// <summary>The column captions of bound fields (a field without one is headed by its name).</summary>
        public Dictionary<string, string> FieldCaptions { get; } = new Dictionary<string, string>();

        public static XtraReport FromFile(string path, bool loadState)
        {
            var report = new XtraReport { DisplayName = Path.GetFileName(path) };
            report.LoadLayoutFromXml(path);
            return report;
        }

        public void LoadLayoutFromXml(string path)
        {
            var root = XDocument.Load(path).Root;
            string Attribute(string name, string current) => string.IsNullOrEmpty((string)root.Attribute(name)) ? current : (string)root.Attribute(name);
            Name = Attribute("Name", Name);
            DisplayName = Attribute("DisplayName", DisplayName);
            DataMember = Attribute("DataMember", DataMember);
            FilterString = Attribute("FilterString", FilterString);
            if (Enum.TryParse((string)root.Attribute("ScriptLanguage"), out ScriptLanguage language)) ScriptLanguage = language;
            ScriptsSource = (string)root.Element("ScriptsSource") ?? ScriptsSource;
            foreach (var p in root.Elements("Parameter"))
                Parameters.Add(new Parameter { Name = (string)p.Attribute("Name"), Value = (string)p.Attribute("Value"), Visible = (bool?)p.Attribute("Visible") ?? true });
            BoundFields.AddRange(root.Elements("Field").Select(f => (string)f.Attribute("Name")).Where(f => !string.IsNullOrEmpty(f)));
            foreach (var f in root.Elements("Field").Where(f => !string.IsNullOrEmpty((string)f.Attribute("Name")) && f.Attribute("Caption") != null))
                FieldCaptions[(string)f.Attribute("Name")] = (string)f.Attribute("Caption");
        }

        public void SaveLayoutToXml(string path)
        {
            new XElement("XtraReport",
                new XAttribute("Name", Name ?? ""), new XAttribute("DisplayName", DisplayName ?? ""),
                new XAttribute("DataMember", DataMember ?? ""), new XAttribute("FilterString", FilterString ?? ""),
                new XAttribute("ScriptLanguage", ScriptLanguage),
                new XElement("ScriptsSource", ScriptsSource ?? ""),
                Parameters.Select(p => new XElement("Parameter", new XAttribute("Name", p.Name ?? ""),
                    new XAttribute("Value", Format(p.Value)), new XAttribute("Visible", p.Visible))),
                BoundFields.Select(f => new XElement("Field", new XAttribute("Name", f),
                    FieldCaptions.TryGetValue(f, out var caption) ? new XAttribute("Caption", caption) : null))).Save(path);
        }

        /// <summary>Builds the document from the bound rows; the exports build it when it is not there yet.</summary>
        public void CreateDocument()
        {
            var lines = new List<string>();
            foreach (var p in Parameters.Where(p => p.Visible || p.Value != null))
                lines.Add(p.Name + ": " + Format(p.Value));
            if (Parameters.Count > 0) lines.Add("");
            var criteria = string.IsNullOrWhiteSpace(FilterString) ? null : CriteriaOperator.Parse(FilterString);
            var evaluator = new CriteriaEvaluator();
            foreach (var row in Rows().Where(r => evaluator.Fit(r, criteria)))
                lines.Add(string.Join("; ", Fields(row).Select(f => (FieldCaptions.TryGetValue(f, out var caption) ? caption : f) + ": " + Format(Value(row, f)))));
            document = lines;
        }

        /// <summary>A bound field the row lacks prints empty.</summary>
        static object Value(object row, string field)
        {
            try { return CriteriaEvaluator.GetValue(row, field); }
            catch (DevExpress.Data.Filtering.Exceptions.InvalidPropertyPathException) { return null; }
        }

        /// <summary>The fields printed of a row: those the layout binds, else the row's persistent fields (an XPO
        /// object's stored members, a data row's columns, an object's visible properties) of a plain type.</summary>
        IEnumerable<string> Fields(object row)
        {
            if (BoundFields.Count > 0) return BoundFields;
            if (row is DevExpress.Xpo.XPBaseObject xpo)
                return xpo.ClassInfo.PersistentProperties.Where(m => IsField(m.MemberType)).Select(m => m.Name);
            return TypeDescriptor.GetProperties(row).Cast<PropertyDescriptor>().Where(f => f.IsBrowsable && IsField(f.PropertyType)).Select(f => f.Name);
        }

        public void StopPageBuilding() { }

        IEnumerable<object> Rows()
        {
            object source = DataSource;
            if (source is DataSet set) source = string.IsNullOrEmpty(DataMember) ? set.Tables.Cast<DataTable>().FirstOrDefault() : set.Tables[DataMember];
            else if (source != null && !string.IsNullOrEmpty(DataMember) && !(source is IEnumerable))
                source = CriteriaEvaluator.GetValue(source, DataMember);
            if (source is DataTable table) return table.DefaultView.Cast<object>();
            if (source is IListSource listSource) return listSource.GetList().Cast<object>();
            if (source is IEnumerable rows && !(source is string)) return rows.Cast<object>();
            return source == null ? Enumerable.Empty<object>() : new[] { source };
        }

        static bool IsField(Type type)
        {
            type = Nullable.GetUnderlyingType(type) ?? type;
            return type.IsPrimitive || type.IsEnum || type == typeof(string) || type == typeof(DateTime) || type == typeof(decimal) || type == typeof(Guid) || type == typeof(TimeSpan);
        }

        static string Format(object value) => value == null || value is DBNull ? "" : Convert.ToString(value, CultureInfo.CurrentCulture);

        List<string> Document()
        {
            if (document == null) CreateDocument();
            return document;
        }

        /// <summary>The document's pages (the document is built when it is not there yet).</summary>
        public List<Page> Pages => Document().Select((line, index) => (line, index)).GroupBy(x => x.index / Page.LinesPerPage)
            .Select(g => new Page(g.Select(x => x.line))).ToList();

        string Title => string.IsNullOrEmpty(DisplayName) ? Name : DisplayName;

        public void ExportToPdf(string path, PdfExportOptions options = null) => PlainOutput.WritePdf(path, Title, new[] { Title }.Concat(Document()), options ?? ExportOptions.Pdf);

        public void ExportToPdf(Stream stream, PdfExportOptions options = null) => PlainOutput.WritePdf(stream, Title, new[] { Title }.Concat(Document()), options ?? ExportOptions.Pdf);

        public void ExportToHtml(string path) => File.WriteAllText(path, PlainOutput.ToHtml(Title, Document()));

        public void ExportToRtf(string path) => File.WriteAllText(path, PlainOutput.ToRtf(new[] { Title }.Concat(Document())));

        /// <summary>The preview: the document's lines in a window.</summary>
        public void ShowPreview()
        {
            var form = new Form { Text = Title, Width = 800, Height = 600 };
            form.Controls.Add(new TextBox { Multiline = true, ReadOnly = true, ScrollBars = ScrollBars.Both, Dock = DockStyle.Fill, Text = string.Join("\r\n", Document()) });
            form.Show();
        }
    }
}
