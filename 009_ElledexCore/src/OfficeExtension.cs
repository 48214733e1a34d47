using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using Word = Microsoft.Office.Interop.Word;
using Excel = Microsoft.Office.Interop.Excel;

namespace Elledex.Core
{
    /// <summary>Opens Word and Excel documents and writes Elledex's values into their document properties.</summary>
    public static class OfficeExtension
    {
        static readonly string[] TemplateExtensions = { ".dot", ".dotx", ".dotm", ".xlt", ".xltx", ".xltm" };
        /// <summary>The ids that go into a document's keywords, where Elledex's file search finds them.</summary>
        static readonly string[] IdProperties = { "OITaskID", "OIContactID", "OICompanyID", "OIAppointmentID" };

        static bool IsTemplate(string path) => TemplateExtensions.Contains(Path.GetExtension(path ?? "").ToLowerInvariant());

        /// <summary>A new document from a template, or the document itself, in a new Word instance.</summary>
        public static Word.Document GetWordDocument(this string path)
        {
            var word = new Word.Application { Visible = false };
            return IsTemplate(path) ? word.Documents.Add(path) : word.Documents.Open(path);
        }

        public static Word.Document GetDocument(this Word.Application application, string path) => application.Documents.Open(path);

        /// <summary>A new workbook from a template, or the workbook itself, in a new Excel instance.</summary>
        public static Excel.Workbook GetExcelWorkbook(this string path)
        {
            var excel = new Excel.Application { Visible = false };
            return IsTemplate(path) ? excel.Workbooks.Add(path) : excel.Workbooks.Open(path);
        }

        public static Excel.Workbook GetWorkbook(Excel.Application application, string path) => application.Workbooks.Open(path);

        /// <summary>Writes each value as a custom document property; with addMissing false only present ones are changed.</summary>
        public static void SetCustomDocumentProperties(this Word.Document document, Dictionary<string, object> props, bool addMissing = true) =>
            SetProperties(document.CustomDocumentProperties, props, addMissing);

        public static void SetCustomDocumentProperties(this Excel.Workbook workbook, Dictionary<string, object> props, bool addMissing = true) =>
            SetProperties(workbook.CustomDocumentProperties, props, addMissing);

        public static void SetBuiltinDocumentPropertyKeywords(this Word.Document document, Dictionary<string, object> props) =>
            SetKeywords(document.BuiltInDocumentProperties, props);

        public static void SetBuiltinDocumentPropertyKeywords(this Excel.Workbook workbook, Dictionary<string, object> props) =>
            SetKeywords(workbook.BuiltinDocumentProperties, props);

        static void SetProperties(Microsoft.Office.Core.DocumentProperties properties, Dictionary<string, object> props, bool addMissing)
        {
            if (props == null) return;
            foreach (var p in props)
            {
                var existing = properties.Find(p.Key);
                if (existing != null)
                    existing.Value = p.Value ?? "";
                else if (addMissing)
                    properties.Add(p.Key, false, null, p.Value ?? "");
            }
        }

        static void SetKeywords(Microsoft.Office.Core.DocumentProperties properties, Dictionary<string, object> props)
        {
            if (props == null) return;
            var ids = IdProperties.Where(props.ContainsKey).Select(k => Convert.ToString(props[k])).Where(v => !string.IsNullOrEmpty(v));
            properties.Add("Keywords", false, null, string.Join(";", ids));
        }
    }
}
