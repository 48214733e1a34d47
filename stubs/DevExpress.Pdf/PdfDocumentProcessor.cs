// Stand-in for DevExpress.Pdf's PdfDocumentProcessor (called by 004 Fileproperty): loads a PDF with
// PDFsharp, exposes its document information (title, subject, author, keywords) and form fields,
// and writes the changed information back with SaveDocument.
using System;
using System.Collections.Generic;
using System.IO;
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
                Subject = info.Subject,
                Author = info.Author,
                Keywords = info.Keywords,
                AcroForm = !_pdf.Internals.Catalog.Elements.ContainsKey("/AcroForm") ? null : new PdfAcroForm { Fields = new List<string>(_pdf.AcroForm.Fields.Names) }
            };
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
    public class PdfDocument
    {
        public string Title { get; set; }
        public string Subject { get; set; }
        public string Author { get; set; }
        public string Keywords { get; set; }
        /// <summary>The PDF's form, or null when it has none.</summary>
        public PdfAcroForm AcroForm { get; set; }
    }

    public class PdfAcroForm
    {
        /// <summary>Names of the form's fields.</summary>
        public IList<string> Fields { get; set; }
    }
}
