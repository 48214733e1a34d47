// Stand-in for Word's object model (Microsoft.Office.Interop.Word): no Word here. A document is its
// text: Open reads a text file (or the paragraphs of a .docx/.dotx), SaveAs and ExportAsFixedFormat
// write the text to the file asked for (HTML wrapped, PDF as a plain one-page-per-60-lines PDF).
// {DOCPROPERTY Name} fields in the text are filled from the custom document properties on saving.
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.IO.Compression;
using System.Linq;
using System.Runtime.InteropServices;
using System.Text;
using System.Text.RegularExpressions;

namespace Microsoft.Office.Interop.Word
{
    public interface _Application
    {
        void Quit(object SaveChanges = null, object OriginalFormat = null, object RouteDocument = null);
    }

    [ProgId("Word.Application")]
    public partial class Application : _Application
    {
        public Application() { Documents = new Documents(this); }
        public Documents Documents { get; }
        public bool Visible { get; set; }
        public WdAlertLevel DisplayAlerts { get; set; }
        public WdWindowState WindowState { get; set; }
        public string Version => "16.0";
        /// <summary>
        /// The last document opened or added, or null when none is open; Word throws then, and its
        /// active document is the one with the focus.
        /// </summary>
        public Document ActiveDocument => Documents.Cast<Document>().LastOrDefault();
        /// <summary>
        /// Covers the whole active document; there is no cursor or selected span.
        /// </summary>
        public Selection Selection => new Selection(ActiveDocument);
        public void Activate() { }
        public void Quit(object SaveChanges = null, object OriginalFormat = null, object RouteDocument = null) => Documents.list.Clear();
    }

    public class Documents : IEnumerable
    {
        readonly Application application;
        internal readonly List<Document> list = new List<Document>();
        internal Documents(Application application) { this.application = application; }
        public int Count => list.Count;

        public Document Open(object FileName, object ConfirmConversions = null, object ReadOnly = null, object AddToRecentFiles = null,
            object PasswordDocument = null, object PasswordTemplate = null, object Revert = null, object WritePasswordDocument = null,
            object WritePasswordTemplate = null, object Format = null, object Encoding = null, object Visible = null,
            object OpenAndRepair = null, object DocumentDirection = null, object NoEncodingDialog = null, object XMLTransform = null)
        {
            var path = Convert.ToString(FileName);
            // Only the text is read; the read-only, password, format and visibility arguments are
            // ignored.
            var doc = new Document(application, Document.ReadText(path)) { FullName = path };
            list.Add(doc);
            return doc;
        }

        /// <summary>A new document from a template: the template's text, not yet saved.</summary>
        public Document Add(object Template = null, object NewTemplate = null, object DocumentType = null, object Visible = null)
        {
            var path = Template as string;
            var doc = new Document(application, string.IsNullOrEmpty(path) ? "" : Document.ReadText(path));
            list.Add(doc);
            return doc;
        }

        public IEnumerator GetEnumerator() => list.GetEnumerator();
    }

    public interface _Document
    {
        void Close(object SaveChanges = null, object OriginalFormat = null, object RouteDocument = null);
        Range Range(object Start = null, object End = null);
    }

    public class Document : _Document
    {
        internal Document(Application application, string text) { Application = application; Content = new Range(this) { text = text }; }
        public Application Application { get; }
        public Range Content { get; }
        public string FullName { get; internal set; }
        public string Name => Path.GetFileName(FullName ?? "");
        public bool Saved { get; set; }
        public Microsoft.Office.Core.DocumentProperties CustomDocumentProperties { get; } = new Microsoft.Office.Core.DocumentProperties();
        public Microsoft.Office.Core.DocumentProperties BuiltInDocumentProperties { get; } = new Microsoft.Office.Core.DocumentProperties();
        public MailMerge MailMerge { get; } = new MailMerge();
        /// <summary>
        /// Start and End are ignored: the range is always the whole content, not the span Word
        /// would give.
        /// </summary>
        public Range Range(object Start = null, object End = null) => Content;
        public Paragraphs Paragraphs => Content.Paragraphs;
        public InlineShapes InlineShapes { get; } = new InlineShapes();

        internal static string ReadText(string path)
        {
            using (var stream = File.OpenRead(path))
            {
                var head = new byte[2];
                stream.Read(head, 0, 2);
                if (head[0] != 'P' || head[1] != 'K') return File.ReadAllText(path);
            }
            using (var zip = ZipFile.OpenRead(path))
            {
                var entry = zip.GetEntry("word/document.xml");
                if (entry == null) return "";
                using (var reader = new StreamReader(entry.Open()))
                {
                    var xml = reader.ReadToEnd();
                    var paragraphs = Regex.Matches(xml, @"<w:p[ >].*?</w:p>", RegexOptions.Singleline).Cast<Match>()
                        .Select(p => string.Concat(Regex.Matches(p.Value, @"<w:t(?: [^>]*)?>([^<]*)</w:t>").Cast<Match>().Select(t => System.Net.WebUtility.HtmlDecode(t.Groups[1].Value))));
                    return string.Join(Environment.NewLine, paragraphs);
                }
            }
        }

        /// <summary>The text with {DOCPROPERTY Name} fields filled from the custom document properties.</summary>
        public string RenderedText =>
            Regex.Replace(Content.Text, @"\{\s*DOCPROPERTY\s+""?([^""}\s]+)""?\s*\}", m =>
                Convert.ToString(CustomDocumentProperties.Find(m.Groups[1].Value)?.Value ?? ""));

        public void Save()
        {
            // Word would ask for a name with its Save As dialog; here an unnamed document throws.
            if (FullName == null) throw new InvalidOperationException("The document has no file name yet.");
            SaveAs(FullName);
        }

        public void SaveAs(object FileName = null, object FileFormat = null, object LockComments = null, object Password = null,
            object AddToRecentFiles = null, object WritePassword = null, object ReadOnlyRecommended = null, object EmbedTrueTypeFonts = null,
            object SaveNativePictureFormat = null, object SaveFormsData = null, object SaveAsAOCELetter = null, object Encoding = null,
            object InsertLineBreaks = null, object AllowSubstitutions = null, object LineEnding = null, object AddBiDiMarks = null)
        {
            var path = Convert.ToString(FileName);
            // Only the HTML formats change the output; every other format, .docx and PDF included,
            // writes the text as UTF-8.
            if (FileFormat is WdSaveFormat f && (f == WdSaveFormat.wdFormatHTML || f == WdSaveFormat.wdFormatFilteredHTML))
                File.WriteAllText(path, "<html><body><pre>" + System.Net.WebUtility.HtmlEncode(RenderedText) + "</pre></body></html>");
            else
                File.WriteAllText(path, RenderedText, System.Text.Encoding.UTF8);
            FullName = path;
            Saved = true;
        }

        public void SaveAs2(object FileName = null, object FileFormat = null, object LockComments = null, object Password = null,
            object AddToRecentFiles = null, object WritePassword = null, object ReadOnlyRecommended = null, object EmbedTrueTypeFonts = null,
            object SaveNativePictureFormat = null, object SaveFormsData = null, object SaveAsAOCELetter = null, object Encoding = null,
            object InsertLineBreaks = null, object AllowSubstitutions = null, object LineEnding = null, object AddBiDiMarks = null,
            object CompatibilityMode = null) => SaveAs(FileName, FileFormat);

        /// <summary>
        /// The export format and range are ignored: XPS also gives a PDF, of the whole text, and
        /// OpenAfterExport opens nothing.
        /// </summary>
        public void ExportAsFixedFormat(string OutputFileName, WdExportFormat ExportFormat, bool OpenAfterExport = false,
            WdExportOptimizeFor OptimizeFor = 0, WdExportRange Range = 0, int From = 1, int To = 1,
            WdExportItem Item = 0, bool IncludeDocProps = false, bool KeepIRM = true,
            WdExportCreateBookmarks CreateBookmarks = 0, bool DocStructureTags = true, bool BitmapMissingFonts = true,
            bool UseISO19005_1 = false, object FixedFormatExtClassPtr = null) =>
            PlainPdf.Write(OutputFileName, RenderedText);

        public void Close(object SaveChanges = null, object OriginalFormat = null, object RouteDocument = null)
        {
            // With no SaveChanges argument the document closes unsaved, where Word by default
            // prompts to save changes.
            if (SaveChanges is bool save && save || SaveChanges is WdSaveOptions o && o == WdSaveOptions.wdSaveChanges) Save();
            Application.Documents.list.Remove(this);
        }

        public void Activate() { }
    }

    public class Range
    {
        readonly Document document;
        string own;
        // A range within another (a paragraph): its text is that part of the parent's text.
        readonly Range parent;
        readonly int from;
        int length;
        internal Range(Document document) { this.document = document; }
        internal Range(Range parent, int from, int length) : this(parent.document) { this.parent = parent; this.from = from; this.length = length; }
        internal string text
        {
            get => parent == null ? own : parent.text.Substring(from, length);
            set
            {
                if (parent == null) { own = value; return; }
                var whole = parent.text;
                parent.text = whole.Substring(0, from) + value + whole.Substring(from + length);
                length = value.Length;
            }
        }
        public string Text { get => text; set => text = value; }
        public Find Find => new Find(this);
        public void InsertBefore(string Text) => text = Text + text;
        public void InsertAfter(string Text) => text += Text;
        /// <summary>
        /// Adds Environment.NewLine, where Word adds a single paragraph mark, a carriage return.
        /// </summary>
        public void InsertParagraphAfter() => text += Environment.NewLine;
        public void InsertParagraphBefore() => text = Environment.NewLine + text;
        public int Start => parent == null ? 0 : parent.Start + from;
        public int End => Start + text.Length;
        /// <summary>Puts the text of the file (a text file or a .docx) at the start of the range.</summary>
        public void InsertFile(string FileName, object Range = null, object ConfirmConversions = null, object Link = null, object Attachment = null) =>
            InsertBefore(Document.ReadText(FileName));
        public Font Font { get; } = new Font();
        public Paragraphs Paragraphs => new Paragraphs(this);
        public void Select() { }
        /// <summary>
        /// Copies to a clipboard of this process only, not the system clipboard.
        /// </summary>
        public void Copy() => Clipboard.Text = text ?? "";
        /// <summary>Pastes the text that Selection.Copy took.</summary>
        public void Paste() => text += Clipboard.Text;
        /// <summary>
        /// Paste appends to the range's text, where Word replaces the range with the clipboard
        /// contents; the recovery type is ignored.
        /// </summary>
        public void PasteAndFormat(WdRecoveryType Type) => Paste();
    }

    static class Clipboard { internal static string Text = ""; }

    /// <summary>The paragraphs of a range; the last one is the text after the last line break.</summary>
    public class Paragraphs
    {
        readonly Range range;
        internal Paragraphs(Range range) { this.range = range; }
        /// <summary>
        /// Paragraphs are split at line feeds, not at Word's paragraph marks, so text joined with
        /// carriage returns alone counts as one paragraph.
        /// </summary>
        public int Count => range.text.Split('\n').Length;
        /// <summary>The paragraph (1-based) with its line break.</summary>
        [System.Runtime.CompilerServices.IndexerName("Item")]
        public Paragraph this[int index]
        {
            get
            {
                var parts = range.text.Split('\n');
                var from = parts.Take(index - 1).Sum(p => p.Length + 1);
                return new Paragraph(new Range(range, from, parts[index - 1].Length + (index < parts.Length ? 1 : 0)));
            }
        }
        public Paragraph Last => new Paragraph(range);
        /// <summary>
        /// First, like Last, gives the whole range, not its first paragraph as in Word.
        /// </summary>
        public Paragraph First => new Paragraph(range);
    }

    public class Paragraph
    {
        // The last paragraph ends the owner range, so writing after it writes at the owner's end.
        internal Paragraph(Range owner) { Range = owner; }
        public Range Range { get; }
        public ParagraphFormat Format { get; } = new ParagraphFormat();
    }

    public class ParagraphFormat { public Shading Shading { get; } = new Shading(); }
    public class Shading { public WdColorIndex BackgroundPatternColorIndex { get; set; } = WdColorIndex.wdAuto; }
    public class Font { public WdColorIndex ColorIndex { get; set; } public float Size { get; set; } = 11; }
    /// <summary>The shapes set in a document's text: only the horizontal lines added to it.</summary>
    public partial class InlineShapes : IEnumerable
    {
        readonly List<InlineShape> shapes = new List<InlineShape>();
        public int Count => shapes.Count;
        public InlineShape this[int Index] => shapes[Index - 1];
        public InlineShape AddHorizontalLineStandard(object Range = null) { var line = new InlineShape(shapes); shapes.Add(line); return line; }
        public IEnumerator GetEnumerator() => shapes.GetEnumerator();
    }

    /// <summary>A shape in the text; it holds no text of its own.</summary>
    public class InlineShape
    {
        readonly List<InlineShape> owner;
        internal InlineShape(List<InlineShape> owner) { this.owner = owner; }
        /// <summary>
        /// A detached empty range, not a place in the document's text.
        /// </summary>
        public Range Range { get; } = new Range(null) { text = "" };
        public void Delete() => owner.Remove(this);
    }

    public partial class Selection
    {
        readonly Document document;
        internal Selection(Document document) { this.document = document; }
        public Find Find => new Find(document?.Content);
        public Range Range => document?.Content;
        public string Text { get => document?.Content.Text; set { if (document != null) document.Content.Text = value; } }
        /// <summary>
        /// Start is stored but used nowhere; End always reports the document's length and ignores
        /// what is set.
        /// </summary>
        public int Start { get; set; }
        public int End { get => document?.Content.text.Length ?? 0; set { } }
        public InlineShapes InlineShapes => document?.InlineShapes;
        public void WholeStory() { }
        public void Copy() => Clipboard.Text = Text ?? "";
        public void InsertAfter(string Text) => document?.Content.InsertAfter(Text);
        public void PasteAndFormat(WdRecoveryType Type) => document?.Content.Paste();
    }

    public class Find
    {
        readonly Range range;
        internal Find(Range range) { this.range = range; }
        public string Text { get; set; }
        public bool Found { get; private set; }
        public Replacement Replacement { get; } = new Replacement();
        public bool Forward { get; set; } = true;

        public bool Execute(object FindText = null, object MatchCase = null, object MatchWholeWord = null, object MatchWildcards = null,
            object MatchSoundsLike = null, object MatchAllWordForms = null, object Forward = null, object Wrap = null, object Format = null,
            object ReplaceWith = null, object Replace = null, object MatchKashida = null, object MatchDiacritics = null,
            object MatchAlefHamza = null, object MatchControl = null)
        {
            var find = FindText as string ?? Text ?? "";
            // Matching is ordinal and case-sensitive; MatchCase, MatchWholeWord, wildcards,
            // Forward and Wrap are ignored, and a match does not narrow the range as Word's Find
            // does.
            Found = find.Length > 0 && range != null && range.text.Contains(find);
            var with = ReplaceWith as string ?? Replacement.Text;
            if (Found && Replace is WdReplace r && r != WdReplace.wdReplaceNone && with != null)
            {
                var i = range.text.IndexOf(find, StringComparison.Ordinal);
                range.text = r == WdReplace.wdReplaceAll ? range.text.Replace(find, with) : range.text.Remove(i, find.Length).Insert(i, with);
            }
            return Found;
        }

        public bool Execute2007(object FindText = null, object MatchCase = null, object MatchWholeWord = null, object MatchWildcards = null,
            object MatchSoundsLike = null, object MatchAllWordForms = null, object Forward = null, object Wrap = null, object Format = null,
            object ReplaceWith = null, object Replace = null, object MatchKashida = null, object MatchDiacritics = null,
            object MatchAlefHamza = null, object MatchControl = null, object MatchPrefix = null, object MatchSuffix = null,
            object MatchPhrase = null, object IgnoreSpace = null, object IgnorePunct = null) =>
            Execute(FindText, ReplaceWith: ReplaceWith, Replace: Replace);
    }

    public class Replacement
    {
        public string Text { get; set; }
    }

    /// <summary>A document's mail merge: the data source and type are recorded with the document.</summary>
    public class MailMerge
    {
        public string DataSourceName { get; private set; }
        public WdMailMergeMainDocType MainDocumentType { get; set; } = WdMailMergeMainDocType.wdNotAMergeDocument;
        public string MailAddressFieldName { get; set; }
        public int ViewMailMergeFieldCodes { get; set; }

        public void OpenDataSource(string Name, object Format = null, object ConfirmConversions = null, object ReadOnly = null,
            object LinkToSource = null, object AddToRecentFiles = null, object PasswordDocument = null, object PasswordTemplate = null,
            object Revert = null, object WritePasswordDocument = null, object WritePasswordTemplate = null, object Connection = null,
            object SQLStatement = null, object SQLStatement1 = null, object OpenExclusive = null, object SubType = null)
        {
            // Only checks that the file exists and records its name; no data is read or connected.
            if (!File.Exists(Name)) throw new FileNotFoundException("Mail merge data source not found.", Name);
            DataSourceName = Name;
        }
    }

    /// <summary>Writes text as a plain PDF (Helvetica, 60 lines a page).</summary>
    static class PlainPdf
    {
        public static void Write(string path, string text)
        {
            var lines = (text ?? "").Replace("\r", "").Split('\n');
            var pages = Enumerable.Range(0, Math.Max(1, (lines.Length + 59) / 60)).Select(p => lines.Skip(p * 60).Take(60).ToArray()).ToList();
            var objects = new List<string> { "<< /Type /Catalog /Pages 2 0 R >>", null, "<< /Type /Font /Subtype /Type1 /BaseFont /Helvetica /Encoding /WinAnsiEncoding >>" };
            var kids = new List<string>();
            foreach (var page in pages)
            {
                var content = new StringBuilder("BT /F1 11 Tf 50 800 Td 13 TL\n");
                foreach (var line in page)
                    content.Append("(").Append(line.Replace("\\", "\\\\").Replace("(", "\\(").Replace(")", "\\)")).Append(") '\n");
                content.Append("ET");
                objects.Add("<< /Length " + Encoding.GetEncoding(1252).GetByteCount(content.ToString()) + " >>\nstream\n" + content + "\nendstream");
                objects.Add("<< /Type /Page /Parent 2 0 R /MediaBox [0 0 595 842] /Resources << /Font << /F1 3 0 R >> >> /Contents " + (objects.Count) + " 0 R >>");
                kids.Add(objects.Count + " 0 R");
            }
            objects[1] = "<< /Type /Pages /Kids [" + string.Join(" ", kids) + "] /Count " + kids.Count + " >>";
            var enc = Encoding.GetEncoding(1252);
            using (var stream = new MemoryStream())
            {
                void Put(string s) { var b = enc.GetBytes(s); stream.Write(b, 0, b.Length); }
                Put("%PDF-1.4\n");
                var offsets = new List<long>();
                for (var i = 0; i < objects.Count; i++)
                {
                    offsets.Add(stream.Position);
                    Put((i + 1) + " 0 obj\n" + objects[i] + "\nendobj\n");
                }
                var xref = stream.Position;
                Put("xref\n0 " + (objects.Count + 1) + "\n0000000000 65535 f \n");
                foreach (var o in offsets) Put(o.ToString("D10") + " 00000 n \n");
                Put("trailer\n<< /Size " + (objects.Count + 1) + " /Root 1 0 R >>\nstartxref\n" + xref + "\n%%EOF\n");
                File.WriteAllBytes(path, stream.ToArray());
            }
        }
    }
}
