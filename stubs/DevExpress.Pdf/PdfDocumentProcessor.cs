// Stand-in for DevExpress.Pdf's PdfDocumentProcessor (called by 004 Fileproperty): loads a PDF with
// PDFsharp, exposes its document information (title, subject, author, keywords) and form fields,
// and writes the changed information back with SaveDocument. AppendDocument adds another PDF's pages;
// PdfGraphics writes text onto a page's foreground in the standard Helvetica font. GetFormData and
// ApplyFormData read and fill the AcroForm's fields (called by 009 Documents.CreatePDFDocument).
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Text;
using PdfSharp.Pdf;
using PdfSharp.Pdf.Advanced;
using PdfSharp.Pdf.IO;

namespace DevExpress.Pdf
{
    public class PdfDocumentProcessor : IDisposable
    {
        private PdfSharp.Pdf.PdfDocument _pdf;

        public PdfDocument Document { get; private set; }

        public void LoadDocument(string path)
        {
            // Read into memory first, so SaveDocument may write back to the same file.
            _pdf = PdfReader.Open(new MemoryStream(File.ReadAllBytes(path)), PdfDocumentOpenMode.Modify);
            var info = _pdf.Info;
            Document = new PdfDocument
            {
                Title = info.Title,
                Creator = info.Creator,
                Subject = info.Subject,
                Author = info.Author,
                Keywords = info.Keywords,
                AcroForm = !_pdf.Internals.Catalog.Elements.ContainsKey("/AcroForm") ? null : new PdfAcroForm { Fields = new List<string>(_pdf.AcroForm.Fields.Names) },
                Pages = _pdf.Pages.Cast<PdfSharp.Pdf.PdfPage>().Select(p => new PdfPage(p)).ToList()
            };
        }

        /// <summary>Adds the pages of another PDF after the loaded document's.</summary>
        public void AppendDocument(string path)
        {
            using (var other = PdfReader.Open(new MemoryStream(File.ReadAllBytes(path)), PdfDocumentOpenMode.Import))
                foreach (PdfSharp.Pdf.PdfPage page in other.Pages)
                    Document.Pages.Add(new PdfPage(_pdf.AddPage(page)));
        }

        public PdfGraphics CreateGraphics() => new PdfGraphics();

        /// <summary>The form's terminal fields by full name ("parent.child"), read from the PDF's own dictionaries.</summary>
        IEnumerable<(string name, PdfDictionary field, string type)> FormFields(PdfArray kids = null, string prefix = null, string type = null)
        {
            kids = kids ?? _pdf.Internals.Catalog.Elements.GetDictionary("/AcroForm")?.Elements.GetArray("/Fields");
            if (kids == null) yield break;
            foreach (var item in kids.Elements)
            {
                if (!((item is PdfReference r ? r.Value : item) is PdfDictionary field)) continue;
                var part = field.Elements.GetString("/T");
                var name = prefix == null ? part : part == "" ? prefix : prefix + "." + part;
                var fieldType = field.Elements.GetName("/FT") is string t && t != "" ? t : type;
                var children = field.Elements.GetArray("/Kids");
                if (children != null && children.Elements.Any(k => ((k as PdfReference)?.Value as PdfDictionary ?? k as PdfDictionary)?.Elements.ContainsKey("/T") == true))
                    foreach (var child in FormFields(children, name, fieldType)) yield return child;
                else
                    yield return (name, field, fieldType);
            }
        }

        /// <summary>The values of the form's fields (none when the PDF has no form), by their full names; a check box's is a bool.</summary>
        public PdfFormData GetFormData()
        {
            var data = new PdfFormData();
            foreach (var (name, field, type) in FormFields())
            {
                var value = field.Elements["/V"];
                data.Add(name, type == "/Btn" ? (object)(value is PdfName n && n.Value != "/Off")
                    : value is PdfString s ? s.Value : value is PdfName v ? v.Value.TrimStart('/') : value?.ToString());
            }
            return data;
        }

        /// <summary>Writes the values into the form's fields; viewers draw the fields anew from them.</summary>
        public void ApplyFormData(PdfFormData data)
        {
            var names = new HashSet<string>(data.GetFieldNames());
            foreach (var (name, field, type) in FormFields().Where(f => names.Contains(f.name)).ToList())
            {
                var value = data[name].Value;
                var widgets = field.Elements.GetArray("/Kids")?.Elements.Select(k => (k as PdfReference)?.Value as PdfDictionary).Where(k => k != null).ToList() ?? new List<PdfDictionary> { field };
                if (type == "/Btn")
                {
                    var on = value is bool b ? b : new[] { "true", "yes", "ja", "on", "1", "x" }.Contains(Convert.ToString(value)?.Trim().ToLowerInvariant());
                    var onName = widgets.Select(w => w.Elements.GetDictionary("/AP")?.Elements.GetDictionary("/N")?.Elements.Keys.FirstOrDefault(k => k != "/Off")).FirstOrDefault(k => k != null) ?? "/Yes";
                    field.Elements["/V"] = new PdfName(on ? onName : "/Off");
                    foreach (var widget in widgets) widget.Elements["/AS"] = new PdfName(on ? onName : "/Off");
                }
                else
                {
                    field.Elements["/V"] = new PdfString(Convert.ToString(value) ?? "", PdfStringEncoding.Unicode);
                    foreach (var widget in widgets) widget.Elements.Remove("/AP");
                }
            }
            var form = _pdf.Internals.Catalog.Elements.GetDictionary("/AcroForm");
            if (form != null) form.Elements["/NeedAppearances"] = new PdfBoolean(true);
        }

        public void SaveDocument(string path)
        {
            var info = _pdf.Info;
            info.Title = Document.Title ?? "";
            info.Subject = Document.Subject ?? "";
            info.Author = Document.Author ?? "";
            info.Keywords = Document.Keywords ?? "";
            _pdf.Save(path);
        }

        public void CloseDocument()
        {
            _pdf?.Dispose();
            _pdf = null;
            Document = null;
        }

        public void Dispose() => CloseDocument();
    }

    /// <summary>The document information of a loaded PDF.</summary>
    public partial class PdfDocument
    {
        public string Title { get; set; }
        public string Subject { get; set; }
        public string Author { get; set; }
        public string Keywords { get; set; }
        public IList<PdfPage> Pages { get; set; } = new List<PdfPage>();
        /// <summary>The PDF's form, or null when it has none.</summary>
        public PdfAcroForm AcroForm { get; set; }
    }

    public class PdfAcroForm
    {
        /// <summary>Names of the form's fields.</summary>
        public IList<string> Fields { get; set; }
    }

    /// <summary>A form's field values: the form's data holds one entry per field, each with its Value.</summary>
    public class PdfFormData
    {
        readonly Dictionary<string, PdfFormData> fields = new Dictionary<string, PdfFormData>();

        public object Value { get; set; }

        public IEnumerable<string> GetFieldNames() => fields.Keys.ToList();

        public PdfFormData this[string name] => fields[name];

        internal void Add(string name, object value) => fields[name] = new PdfFormData { Value = value };
    }

    public class PdfPage
    {
        internal readonly PdfSharp.Pdf.PdfPage Page;
        internal PdfPage(PdfSharp.Pdf.PdfPage page) { Page = page; }
        public PdfRectangle CropBox => new PdfRectangle(Page.Width.Point, Page.Height.Point);
    }

    public class PdfRectangle
    {
        internal PdfRectangle(double width, double height) { TopRight = new PdfPoint(width, height); }
        public PdfPoint TopRight { get; }
    }

    public struct PdfPoint
    {
        public PdfPoint(double x, double y) { X = x; Y = y; }
        public double X { get; }
        public double Y { get; }
    }

    /// <summary>Collects text drawn in page units (origin top left) and writes it onto a page's foreground.</summary>
    public class PdfGraphics : IDisposable
    {
        readonly List<(string text, float size, float x, float y)> texts = new List<(string, float, float, float)>();

        public void DrawString(string text, Font font, SolidBrush brush, float x, float y) => texts.Add((text, font.SizeInPoints, x, y));

        public void AddToPageForeground(PdfPage page, float dpiX, float dpiY)
        {
            var pdfPage = page.Page;
            var fonts = pdfPage.Resources.Elements.GetDictionary("/Font");
            if (fonts == null) { fonts = new PdfDictionary(pdfPage.Owner); pdfPage.Resources.Elements["/Font"] = fonts; }
            var helvetica = new PdfDictionary(pdfPage.Owner);
            helvetica.Elements["/Type"] = new PdfName("/Font");
            helvetica.Elements["/Subtype"] = new PdfName("/Type1");
            helvetica.Elements["/BaseFont"] = new PdfName("/Helvetica");
            helvetica.Elements["/Encoding"] = new PdfName("/WinAnsiEncoding");
            fonts.Elements["/FgText"] = helvetica;
            var height = pdfPage.Height.Point;
            var content = new StringBuilder();
            foreach (var (text, size, x, y) in texts)
            {
                var escaped = text.Replace("\\", "\\\\").Replace("(", "\\(").Replace(")", "\\)");
                content.AppendFormat(CultureInfo.InvariantCulture, "q BT /FgText {0} Tf {1} {2} Td ({3}) Tj ET Q\n",
                    size, x * 72 / dpiX, height - y * 72 / dpiY - size, escaped);
            }
            var stream = pdfPage.Contents.AppendContent();
            stream.CreateStream(Encoding.GetEncoding(1252).GetBytes(content.ToString()));
            texts.Clear();
        }

        public void Dispose() => texts.Clear();
    }
}
