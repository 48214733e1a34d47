// Stand-in for DevExpress Snap (DevExpress's mail-merge document engine and its editor): a plain document
// whose fields stand in its text as {CODE} (e.g. {SNTEXT "LastName" \p}); the control edits that text in a
// Windows Forms text box; mail merge gives one document per row of the first data source with each SNTEXT
// or MERGEFIELD field replaced by the row's value and raises SnapMailMergeRecordFinished for it. Documents
// are saved as that text; a Word document (.docx/.dotx/.rtf) loads as its text (WordFile.cs), and a merge
// asked for as OpenXml is written as a Word document.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.IO;
using System.Linq;
using System.Text.RegularExpressions;
using System.Windows.Forms;
using DevExpress.Snap.Core.API;
using DevExpress.Snap.Core.Options;
using DevExpress.XtraRichEdit;
using DevExpress.XtraRichEdit.API.Native;

namespace DevExpress.Snap
{
    /// <summary>The Snap editor: the document's text with its fields.</summary>
    public class SnapControl : Control
    {
        readonly TextBox box = new TextBox { Dock = DockStyle.Fill, Multiline = true, ScrollBars = ScrollBars.Both, AcceptsReturn = true };
        bool showing;
        public SnapControl()
        {
            Controls.Add(box);
            Document.Changed += (s, e) => Show();
            box.TextChanged += (s, e) => { if (!showing) Document.SetContent(box.Text); };
            box.KeyDown += (s, e) => OnKeyDown(e);
            box.AllowDrop = true;
            box.DragDrop += (s, e) => OnDragDrop(e);
            box.DragEnter += (s, e) => OnDragEnter(e);
            box.OnCaretMoved(() => Document.CaretOffset = box.SelectionStart);
            // Mono gives a multiline text box the height of its native window when that is made: it fills the editor again.
            box.SizeChanged += (s, e) => { if (box.Height != ClientSize.Height) PerformLayout(); };
        }
        public SnapDocument Document { get; } = new SnapDocument();
        public SnapControlOptions Options { get; } = new SnapControlOptions();
        public DataSourceInfoCollection DataSources => Document.DataSources;
        public object SpellChecker { get; set; }
        public object MenuManager { get; set; }
        public void LoadDocument(string fileName) { Document.LoadDocument(fileName); DocumentLoaded?.Invoke(this, EventArgs.Empty); }
        public void CreateNewDocument() { Document.SetContent(""); EmptyDocumentCreated?.Invoke(this, new DocumentImportedEventArgs()); }
        public void SaveDocument(string fileName) => Document.SaveDocument(fileName);
        void Show() { showing = true; try { box.Text = Document.Text; } finally { showing = false; } }
        public event EventHandler DocumentLoaded;
        public event EventHandler<DocumentImportedEventArgs> EmptyDocumentCreated;
        public event EventHandler<DocumentImportedEventArgs> DocumentImported;
    }

    internal static class TextBoxCaret
    {
        /// <summary>Calls back when the caret may have moved (keys and clicks).</summary>
        public static void OnCaretMoved(this TextBox box, Action changed) { box.KeyUp += (s, e) => changed(); box.MouseUp += (s, e) => changed(); }
    }

    public class DocumentImportedEventArgs : EventArgs { }

    /// <summary>A Snap document without a control: loads a template and merges it with data.</summary>
    public class SnapDocumentServer : IDisposable
    {
        public SnapDocument Document { get; } = new SnapDocument();
        public SnapControlOptions Options { get; } = new SnapControlOptions();
        public void LoadDocument(string fileName) => Document.LoadDocument(fileName);
        /// <summary>
        /// The format argument is ignored in this stub, and the stream is always read as plain text
        /// with its data-source lines. DevExpress reads the stream in the format given.
        /// </summary>
        public void LoadDocument(Stream stream, DocumentFormat format) => Document.LoadDocument(stream);
        public void SaveDocument(string fileName) => Document.SaveDocument(fileName);

        /// <summary>One document per row of the first data source (its SNTEXT fields filled in), each handed to SnapMailMergeRecordFinished; all of them go to the stream.</summary>
        public void SnapMailMerge(Stream output, DocumentFormat format)
        {
            var source = Document.DataSources.FirstOrDefault()?.DataSource;
            var rows = (source == null ? null : ListBindingHelper.GetList(source) as IEnumerable)?.Cast<object>().ToList() ?? new List<object>();
            var letters = new List<string>();
            for (int i = 0; i < rows.Count; i++)
            {
                var record = new SnapDocument();
                record.SetContent(Document.Merge(rows[i]));
                var e = new SnapMailMergeRecordFinishedEventArgs(record, i);
                SnapMailMergeRecordFinished?.Invoke(this, e);
                letters.Add(record.Text);
                if (e.Cancel) break;
            }
            // Only OpenXml yields a Word document here. Every other format writes the letters as
            // plain text lines, whereas DevExpress writes the merge in the format asked for.
            if (format == DocumentFormat.OpenXml) { WordFile.Write(output, letters); return; }
            var writer = new StreamWriter(output);
            letters.ForEach(writer.WriteLine);
            writer.Flush();
        }

        /// <summary>
        /// Disposing releases nothing in this stub. The DevExpress server frees its document and
        /// resources.
        /// </summary>
        public void Dispose() { }
        public event SnapMailMergeRecordFinishedEventHandler SnapMailMergeRecordFinished;
    }

    public class SnapMailMergeRecordFinishedEventArgs : CancelEventArgs
    {
        public SnapMailMergeRecordFinishedEventArgs(Document recordDocument, int recordIndex) { RecordDocument = recordDocument; RecordIndex = recordIndex; }
        public Document RecordDocument { get; }
        public int RecordIndex { get; }
    }
    public delegate void SnapMailMergeRecordFinishedEventHandler(object sender, SnapMailMergeRecordFinishedEventArgs e);
}

namespace DevExpress.Snap.Core.API
{
    /// <summary>The Snap document: text with {CODE} fields, parameters and data sources.</summary>
    public class SnapDocument : Document
    {
        internal event EventHandler Changed;
        internal int CaretOffset;
        public SnapFieldCollection Fields { get; }
        public ParameterCollection Parameters { get; } = new ParameterCollection();
        public DataSourceInfoCollection DataSources { get; } = new DataSourceInfoCollection();
        public CharacterProperties DefaultCharacterProperties { get; } = new CharacterProperties();
        public SnapDocument() { Fields = new SnapFieldCollection(this); }
        public SnapDocumentPosition CaretPosition => new SnapDocumentPosition(Math.Min(CaretOffset, Text.Length));
        public SnapDocumentPosition CreatePosition(int offset) => new SnapDocumentPosition(Math.Max(0, Math.Min(offset, Text.Length)));
        public new SnapDocumentRange Range => new SnapDocumentRange(0, Text.Length);
        internal void SetContent(string text) { ReplaceText(text); Changed?.Invoke(this, EventArgs.Empty); }
        internal void Insert(int offset, string text) { ReplaceText(Text.Insert(Math.Min(offset, Text.Length), text)); Changed?.Invoke(this, EventArgs.Empty); }
        public void RemoveField(int index) => Fields.RemoveAt(index);
        public void InsertDocumentContent(DocumentPosition position, string fileName, DocumentFormat format) => Insert(position.ToInt(), WordFile.ReadText(fileName));
        // The file keeps the data sources' names (a line {SNDATASOURCE "name"} each, before the text), not their data.
        static readonly Regex DataSourceLine = new Regex("^\\{SNDATASOURCE \"([^\"]*)\"\\}\r?\n", RegexOptions.Multiline);
        /// <summary>
        /// This writes the stub's own text form for any file name: one SNDATASOURCE line per data
        /// source, then the text. DevExpress chooses the file format from the extension.
        /// </summary>
        public void SaveDocument(string fileName) => File.WriteAllText(fileName, string.Concat(DataSources.Select(d => "{SNDATASOURCE \"" + d.DataSourceName + "\"}\n")) + Text);
        /// <summary>
        /// The format argument is ignored and the file gets the stub's text form. DevExpress saves
        /// in the format passed.
        /// </summary>
        public void SaveDocument(string fileName, DocumentFormat format) => SaveDocument(fileName);
        public void LoadDocument(string fileName) => LoadContent(WordFile.ReadText(fileName));
        public void LoadDocument(Stream stream) => LoadContent(new StreamReader(stream).ReadToEnd());
        void LoadContent(string text)
        {
            foreach (Match m in DataSourceLine.Matches(text))
                if (DataSources[m.Groups[1].Value] == null) DataSources.Add(m.Groups[1].Value, null);
            SetContent(DataSourceLine.Replace(text, ""));
        }
        /// <summary>
        /// Both are empty here, so every edit raises Changed at once. In DevExpress they bracket a
        /// batch of changes so that the document is refreshed only once at the end.
        /// </summary>
        public void BeginUpdate() { }
        public void EndUpdate() { }

        /// <summary>The text with each SNTEXT or MERGEFIELD field replaced by the row's value and each parameter field by the parameter's value.</summary>
        internal string Merge(object row) => SnapFieldCollection.FieldPattern.Replace(Text, m =>
        {
            var code = m.Groups[1].Value.Trim();
            var argument = Regex.Match(code, "^\\w+\\s+(?:\"([^\"]*)\"|([^\\s\\\\]+))");
            var name = argument.Groups[1].Success ? argument.Groups[1].Value : argument.Groups[2].Value;
            if (code.StartsWith("SNTEXT", StringComparison.OrdinalIgnoreCase) || code.StartsWith("MERGEFIELD", StringComparison.OrdinalIgnoreCase))
            {
                var p = Parameters.FirstOrDefault(x => x.Name == name);
                if (p != null) return Convert.ToString(p.Value);
                return Convert.ToString(row == null ? null : TypeDescriptor.GetProperties(row).Find(name, true)?.GetValue(row));
            }
            return m.Value;
        });
    }

    public class CharacterProperties { public string FontName { get; set; } = "Calibri"; public float? FontSize { get; set; } = 11; }

    public class SnapDocumentPosition : DocumentPosition { public SnapDocumentPosition(int offset) : base(offset) { } }

    public class SnapDocumentRange : DocumentRange
    {
        public SnapDocumentRange(int start, int length) : base(start, length) { }
        public SnapDocumentRange CreateRange(int start, int length) => new SnapDocumentRange(start, Math.Max(0, length));
    }

    /// <summary>A field: its code between braces in the text.</summary>
    public class SnapField
    {
        internal SnapField(int start, int length, string code) { Start = start; Length = length; Code = code; }
        internal int Start { get; }
        internal int Length { get; }
        public string Code { get; }
        public bool ShowCodes { get; set; }
        public bool Locked { get; set; }
        /// <summary>
        /// This does nothing in this stub, so a field stays as its code in the text and only a mail
        /// merge fills it in. In DevExpress it recalculates the field's shown result.
        /// </summary>
        public void Update() { }
    }

    public class SnapFieldCollection : IEnumerable<SnapField>
    {
        internal static readonly Regex FieldPattern = new Regex(@"\{([^{}]*)\}");
        readonly SnapDocument document;
        internal SnapFieldCollection(SnapDocument document) { this.document = document; }
        List<SnapField> All() => FieldPattern.Matches(document.Text).Cast<Match>().Select(m => new SnapField(m.Index, m.Length, m.Groups[1].Value)).ToList();
        public int Count => All().Count;
        public SnapField this[int index] => All()[index];
        public SnapField Create(DocumentPosition position, string code) { document.Insert(position.ToInt(), "{" + code + "}"); return All().First(f => f.Start == position.ToInt()); }
        public SnapField Create(DocumentRange range, string code) => Create(range.Start, code);
        /// <summary>The fields inside the range.</summary>
        public IList<SnapField> Get(DocumentRange range) => All().Where(f => f.Start >= range.Start.ToInt() && f.Start + f.Length <= range.Start.ToInt() + range.Length).ToList();
        internal void RemoveAt(int index) { var f = All()[index]; document.SetContent(document.Text.Remove(f.Start, f.Length)); }
        /// <summary>
        /// This does nothing in this stub. DevExpress updates the results of all fields in the
        /// collection.
        /// </summary>
        public void Update() { }
        public IEnumerator<SnapField> GetEnumerator() => All().GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    /// <summary>A document parameter; SNTEXT fields of its name show its value.</summary>
    public class Parameter
    {
        public string Name { get; set; } = "";
        public object Value { get; set; }
        public Type Type { get; set; } = typeof(string);
    }

    public class ParameterCollection : List<Parameter> { }

    public class DataSourceInfo
    {
        public DataSourceInfo() { }
        public DataSourceInfo(string name, object dataSource) { DataSourceName = name; DataSource = dataSource; }
        public string DataSourceName { get; set; } = "";
        public object DataSource { get; set; }
    }

    public class DataSourceInfoCollection : List<DataSourceInfo>
    {
        public DataSourceInfo Add(string name, object dataSource) { var d = new DataSourceInfo(name, dataSource); Add(d); return d; }
        public DataSourceInfo this[string name] => Find(d => d.DataSourceName == name);
    }

    /// <summary>A sort of the merged rows by a field.</summary>
    public class SnapListGroupParam
    {
        public SnapListGroupParam() { }
        public SnapListGroupParam(string fieldName, DevExpress.Data.ColumnSortOrder sortOrder) { FieldName = fieldName; SortOrder = sortOrder; }
        public string FieldName { get; set; } = "";
        public DevExpress.Data.ColumnSortOrder SortOrder { get; set; }
    }

    public class SnapListSorting : List<SnapListGroupParam>
    {
        public void AddRange(SnapListGroupParam[] items) => base.AddRange(items);
    }
}

namespace DevExpress.Snap.Core.Options
{
    public interface IDataDispatcherOptions
    {
        string FilterString { get; set; }
        string DataSourceName { get; set; }
        int CurrentRecordIndex { get; set; }
    }

    /// <summary>Which rows the editor's mail-merge preview shows and in which order.</summary>
    public class SnapMailMergeVisualOptions : IDataDispatcherOptions
    {
        internal SnapControlOptions Owner;
        string filter = "", source = "";
        int record;
        public string FilterString { get => filter; set { Owner?.Raise("FilterString", filter, value); filter = value ?? ""; } }
        public string DataSourceName { get => source; set { Owner?.Raise("DataSourceName", source, value); source = value ?? ""; } }
        public int CurrentRecordIndex { get => record; set { Owner?.Raise("CurrentRecordIndex", record, value); record = value; } }
        public DevExpress.Snap.Core.API.SnapListSorting Sorting { get; } = new DevExpress.Snap.Core.API.SnapListSorting();
    }

    public class SnapControlOptions
    {
        public SnapControlOptions() { SnapMailMergeVisualOptions.Owner = this; }
        public SnapMailMergeVisualOptions SnapMailMergeVisualOptions { get; } = new SnapMailMergeVisualOptions();
        internal void Raise(string name, object oldValue, object newValue) => Changed?.Invoke(this, new DevExpress.Utils.Controls.BaseOptionChangedEventArgs(name, oldValue, newValue));
        public event DevExpress.Utils.Controls.BaseOptionChangedEventHandler Changed;
    }
}

namespace DevExpress.Snap.Core.Native.Data
{
    /// <summary>A field dragged from the field list: its name and path.</summary>
    [Serializable]
    public partial class SNDataInfo
    {
        public SNDataInfo() { }
        public SNDataInfo(string displayName) { DisplayName = displayName; }
        public string DisplayName { get; set; } = "";
        public string[] DataPaths { get; set; } = new string[0];
    }
}

namespace DevExpress.Snap.Extensions
{
    using System.ComponentModel;

    public class SnapBarController : Component, ISupportInitialize
    {
        public SnapBarController() { }
        public SnapBarController(IContainer container) { container?.Add(this); }
        public SnapControl Control { get; set; }
        public List<DevExpress.XtraBars.BarItem> BarItems { get; } = new List<DevExpress.XtraBars.BarItem>();
        public void BeginInit() { }
        public void EndInit() { }
    }

    public class SnapDockManager : DevExpress.XtraBars.Docking.DockManager
    {
        public SnapDockManager() { }
        public SnapDockManager(IContainer container) : base(container) { }
        public SnapControl SnapControl { get; set; }
    }

    public class SnapDocumentManager : DevExpress.XtraBars.Docking2010.DocumentManager
    {
        public SnapDocumentManager() { }
        public SnapDocumentManager(IContainer container) : base(container) { }
    }
}

namespace DevExpress.Snap.Extensions.UI
{
    public class DataRibbonPageGroup : DevExpress.XtraBars.Ribbon.RibbonPageGroup { }
    public class ToolboxRibbonPageGroup : DevExpress.XtraBars.Ribbon.RibbonPageGroup { }
    public class ViewFieldsRibbonPageGroup : DevExpress.XtraBars.Ribbon.RibbonPageGroup { }
    public class ViewRibbonPageGroup : DevExpress.XtraBars.Ribbon.RibbonPageGroup { }
    public class FieldListDockPanel : DevExpress.XtraBars.Docking.DockPanel { public SnapControl SnapControl { get; set; } }
    public class ReportExplorerDockPanel : DevExpress.XtraBars.Docking.DockPanel { public SnapControl SnapControl { get; set; } }
    public class SnapBarToolbarsListItem : DevExpress.XtraBars.BarListItem { }
}

namespace DevExpress.Snap.API.Data { internal class NamespaceMarker { } }
namespace DevExpress.Snap.Core.Export { internal class NamespaceMarker { } }
namespace DevExpress.Snap.Core.Sources { internal class NamespaceMarker { } }
