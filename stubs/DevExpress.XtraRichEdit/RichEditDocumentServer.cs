// Stand-in for DevExpress.XtraRichEdit's RichEditDocumentServer and RichEditControl: a plain-text
// document (API.Native.Document) read from and written to text, RTF, HTML, MHT and DOCX (its
// paragraphs' text), and exported as a PDF of its lines through the XtraPrinting stand-in.
using System;
using System.IO;
using System.IO.Compression;
using System.Linq;
using System.Text;
using System.Text.RegularExpressions;
using System.Windows.Forms;
using System.Xml.Linq;
using DevExpress.XtraPrinting;
using DevExpress.XtraRichEdit.API.Native;

namespace DevExpress.XtraRichEdit
{
    public enum DocumentFormat { Undefined, PlainText, Rtf, Html, Mht, OpenXml }

    public class RichEditDocumentServer : IDisposable
    {
        public Document Document { get; } = new Document();

        public string Text { get => Document.Text; set => Document.SetText(value); }
        /// <summary>
        /// Reading RTF or HTML keeps only the plain text and drops all formatting, and writing
        /// turns the whole text into a fresh RTF or HTML body. DevExpress keeps the formatting both
        /// ways.
        /// </summary>
        public string RtfText { get => PlainOutput.ToRtf(new[] { Document.Text }); set => Document.SetText(PlainOutput.RtfToText(value)); }
        public string HtmlText { get => PlainOutput.ToHtml("", new[] { Document.Text }); set => Document.SetText(PlainOutput.HtmlToText(value)); }

        public void LoadDocument(string path) => LoadDocument(path, FormatOf(path));

        public void LoadDocument(string path, DocumentFormat format)
        {
            switch (format)
            {
                case DocumentFormat.Rtf: RtfText = File.ReadAllText(path, Encoding.Default); break;
                case DocumentFormat.Html: HtmlText = File.ReadAllText(path); break;
                case DocumentFormat.Mht: HtmlText = HtmlPartOfMht(File.ReadAllText(path)); break;
                case DocumentFormat.OpenXml: Text = TextOfDocx(path); break;
                default: Text = File.ReadAllText(path); break;
            }
        }

        public void LoadDocument(Stream stream, DocumentFormat format)
        {
            // Only DOCX can be read from a stream here; DevExpress reads each of its supported
            // formats from a stream.
            if (format != DocumentFormat.OpenXml) throw new NotSupportedException("The rich-text stand-in reads a stream as DOCX only.");
            using (var zip = new ZipArchive(stream, ZipArchiveMode.Read, true)) Text = TextOfDocx(zip);
        }

        public void SaveDocument(string path, DocumentFormat format)
        {
            // OpenXml and plain text both write the bare text, so a file saved as DOCX is not a
            // zip package, and MHT is written as plain HTML. DevExpress writes the real format.
            string content = format == DocumentFormat.Rtf ? RtfText : format == DocumentFormat.Html || format == DocumentFormat.Mht ? HtmlText : Text;
            File.WriteAllText(path, content);
        }

        public void ExportToPdf(string path, PdfExportOptions options = null) => PlainOutput.WritePdf(path, null, new[] { Document.Text }, options);

        public void ExportToPdf(Stream stream, PdfExportOptions options = null) => PlainOutput.WritePdf(stream, null, new[] { Document.Text }, options);

        public void Dispose() { }

        static DocumentFormat FormatOf(string path)
        {
            switch (Path.GetExtension(path).ToLowerInvariant())
            {
                case ".rtf": return DocumentFormat.Rtf;
                case ".htm": case ".html": return DocumentFormat.Html;
                case ".mht": case ".mhtml": return DocumentFormat.Mht;
                case ".docx": case ".docm": case ".dotx": return DocumentFormat.OpenXml;
                case ".txt": return DocumentFormat.PlainText;
            }
            throw new NotSupportedException("The rich-text stand-in reads text, RTF, HTML, MHT and DOCX: " + path);
        }

        /// <summary>The HTML part of a MIME web archive, quoted-printable decoded.</summary>
        static string HtmlPartOfMht(string mht)
        {
            var part = Regex.Match(mht, @"Content-Type:\s*text/html.*?\r?\n\r?\n(.*?)(\r?\n--|$)", RegexOptions.Singleline | RegexOptions.IgnoreCase);
            if (!part.Success) return mht;
            string body = part.Groups[1].Value;
            if (!Regex.IsMatch(part.Value, @"Content-Transfer-Encoding:\s*quoted-printable", RegexOptions.IgnoreCase)) return body;
            body = Regex.Replace(body, @"=\r?\n", "");
            var bytes = Regex.Replace(body, "=([0-9A-Fa-f]{2})", m => ((char)Convert.ToByte(m.Groups[1].Value, 16)).ToString())
                .Select(c => (byte)c).ToArray();
            var charset = Regex.Match(part.Value, "charset=\"?([\\w-]+)", RegexOptions.IgnoreCase);
            return (charset.Success ? Encoding.GetEncoding(charset.Groups[1].Value) : Encoding.UTF8).GetString(bytes);
        }

        static string TextOfDocx(string path)
        {
            using (var zip = ZipFile.OpenRead(path)) return TextOfDocx(zip);
        }

        static string TextOfDocx(ZipArchive zip)
        {
            using (var stream = zip.GetEntry("word/document.xml").Open())
            {
                XNamespace w = "http://schemas.openxmlformats.org/wordprocessingml/2006/main";
                return string.Join("\r\n", XDocument.Load(stream).Descendants(w + "p")
                    .Select(p => string.Concat(p.Descendants(w + "t").Select(t => t.Value))));
            }
        }
    }

    /// <summary>The rich-text editor: a Windows Forms text box over the same plain-text document.</summary>
    public partial class RichEditControl : TextBox
    {
        readonly RichEditDocumentServer server = new RichEditDocumentServer();

        public RichEditControl() { Multiline = true; }

        /// <summary>The document; what the user types goes into it.</summary>
        public Document Document => server.Document;
        public string RtfText { get => server.RtfText; set { server.RtfText = value; base.Text = server.Text; } }
        public string HtmlText { get => server.HtmlText; set { server.HtmlText = value; base.Text = server.Text; } }
        public RichEditViewType ActiveViewType { get; set; }
        public RichEditControlOptions Options { get; } = new RichEditControlOptions();
        public RichEditViewRepository Views { get; } = new RichEditViewRepository();

        public event EventHandler DocumentLoaded;
        // No protected files are read, so these are never raised.
        public event EventHandler<EncryptedFilePasswordRequestedEventArgs> EncryptedFilePasswordRequested { add { } remove { } }
        public event EventHandler<EncryptedFilePasswordCheckFailedEventArgs> EncryptedFilePasswordCheckFailed { add { } remove { } }

        public void LoadDocument(string path) => LoadDocument(path, DocumentFormat.Undefined);

        public void LoadDocument(string path, DocumentFormat format)
        {
            if (format == DocumentFormat.Undefined) server.LoadDocument(path);
            else server.LoadDocument(path, format);
            base.Text = server.Text;
            DocumentLoaded?.Invoke(this, EventArgs.Empty);
        }

        public void LoadDocument(Stream stream, DocumentFormat format)
        {
            server.LoadDocument(stream, format);
            base.Text = server.Text;
            DocumentLoaded?.Invoke(this, EventArgs.Empty);
        }

        protected override void OnTextChanged(EventArgs e)
        {
            if (base.Text != server.Text) server.Text = base.Text;
            base.OnTextChanged(e);
        }
    }
}
