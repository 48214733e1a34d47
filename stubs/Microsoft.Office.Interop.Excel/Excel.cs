// Stand-in for Excel's object model (Microsoft.Office.Interop.Excel): no Excel here. A workbook is the
// text of its file; SaveAs writes that text to the file asked for (wrapped in HTML for xlHtml).
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;

namespace Microsoft.Office.Interop.Excel
{
    [ProgId("Excel.Application")]
    public class Application
    {
        public Application() { Workbooks = new Workbooks(this); }
        public Workbooks Workbooks { get; }
        public bool Visible { get; set; }
        public bool DisplayAlerts { get; set; } = true;
        public XlWindowState WindowState { get; set; }
        /// <summary>
        /// Always "16.0" in this stub, whereas Excel reports the version that is installed.
        /// </summary>
        public string Version => "16.0";
        public Window ActiveWindow { get; } = new Window();
        public Workbook ActiveWorkbook => Workbooks.list.LastOrDefault();
        /// <summary>
        /// Only forgets the open workbooks here: unsaved text is dropped with no prompt, unlike
        /// Excel when DisplayAlerts is on.
        /// </summary>
        public void Quit() => Workbooks.list.Clear();
    }

    public class Window
    {
        /// <summary>
        /// Does nothing in this stub, whereas Excel brings the window to the front.
        /// </summary>
        public void Activate() { }
    }

    public partial class Workbooks : IEnumerable
    {
        readonly Application application;
        internal readonly List<Workbook> list = new List<Workbook>();
        internal Workbooks(Application application) { this.application = application; }
        public int Count => list.Count;

        /// <summary>
        /// Reads the file as plain text; every argument besides Filename is ignored, unlike Excel.
        /// </summary>
        public Workbook Open(string Filename, object UpdateLinks = null, object ReadOnly = null, object Format = null, object Password = null,
            object WriteResPassword = null, object IgnoreReadOnlyRecommended = null, object Origin = null, object Delimiter = null,
            object Editable = null, object Notify = null, object Converter = null, object AddToMru = null, object Local = null, object CorruptLoad = null)
        {
            var workbook = new Workbook(application, File.ReadAllText(Filename)) { FullName = Filename };
            list.Add(workbook);
            return workbook;
        }

        /// <summary>A new workbook from a template: the template's text, not yet saved.</summary>
        public Workbook Add(object Template = null)
        {
            var path = Template as string;
            var workbook = new Workbook(application, string.IsNullOrEmpty(path) ? "" : File.ReadAllText(path));
            list.Add(workbook);
            return workbook;
        }

        public IEnumerator GetEnumerator() => list.GetEnumerator();
    }

    public interface _Workbook
    {
        void Close(object SaveChanges = null, object Filename = null, object RouteWorkbook = null);
    }

    public class Workbook : _Workbook
    {
        internal Workbook(Application application, string text) { Application = application; Text = text; }
        public Application Application { get; }
        public string Text { get; set; }
        public string FullName { get; internal set; }
        public string Name => Path.GetFileName(FullName ?? "");
        public bool Saved { get; set; }
        public Microsoft.Office.Core.DocumentProperties CustomDocumentProperties { get; } = new Microsoft.Office.Core.DocumentProperties();
        public Microsoft.Office.Core.DocumentProperties BuiltinDocumentProperties { get; } = new Microsoft.Office.Core.DocumentProperties();

        public void Save() => SaveAs(FullName ?? throw new InvalidOperationException("The workbook has no file name yet."));

        public void SaveAs(object Filename = null, object FileFormat = null, object Password = null, object WriteResPassword = null,
            object ReadOnlyRecommended = null, object CreateBackup = null, XlSaveAsAccessMode AccessMode = XlSaveAsAccessMode.xlNoChange,
            object ConflictResolution = null, object AddToMru = null, object TextCodepage = null, object TextVisualLayout = null, object Local = null)
        {
            var path = Convert.ToString(Filename);
            // Any format but xlHtml writes the raw text, not Excel's file format; password, access
            // and backup arguments are ignored.
            if (FileFormat is XlFileFormat f && f == XlFileFormat.xlHtml)
                File.WriteAllText(path, "<html><body><table>" + string.Concat(Text.Replace("\r", "").Split('\n')
                    .Select(l => "<tr>" + string.Concat(l.Split('\t', ';').Select(c => "<td>" + System.Net.WebUtility.HtmlEncode(c) + "</td>")) + "</tr>")) + "</table></body></html>");
            else
                File.WriteAllText(path, Text);
            FullName = path;
            Saved = true;
        }

        /// <summary>Writes the workbook's text as a PDF (through Word's plain PDF writer's format: one text line a row).</summary>
        public void ExportAsFixedFormat(XlFixedFormatType Type, object Filename = null, object Quality = null, object IncludeDocProperties = null,
            object IgnorePrintAreas = null, object From = null, object To = null, object OpenAfterPublish = null, object FixedFormatExtClassPtr = null)
        {
            // Type is ignored, so xlTypeXPS also comes out as PDF here.
            var doc = new Microsoft.Office.Interop.Word.Application().Documents.Add();
            doc.Content.Text = Text;
            doc.ExportAsFixedFormat(Convert.ToString(Filename), Microsoft.Office.Interop.Word.WdExportFormat.wdExportFormatPDF);
        }

        public void Close(object SaveChanges = null, object Filename = null, object RouteWorkbook = null)
        {
            // Filename is ignored, and with no SaveChanges nothing is saved or asked, unlike
            // Excel.
            if (SaveChanges is bool save && save || SaveChanges is XlSaveAction a && a == XlSaveAction.xlSaveChanges) Save();
            Application.Workbooks.list.Remove(this);
        }
    }

    public enum XlFileFormat { xlCSV = 6, xlHtml = 44, xlUnicodeText = 42, xlExcel8 = 56, xlOpenXMLWorkbook = 51, xlOpenXMLWorkbookMacroEnabled = 52, xlWorkbookDefault = 51 }
    public enum XlFixedFormatQuality { xlQualityStandard = 0, xlQualityMinimum = 1 }
    public enum XlSaveAction { xlSaveChanges = 1, xlDoNotSaveChanges = 2 }
    public enum XlFixedFormatType { xlTypePDF = 0, xlTypeXPS = 1 }
    public enum XlSaveAsAccessMode { xlNoChange = 1, xlShared = 2, xlExclusive = 3 }
    public enum XlWindowState { xlMaximized = -4137, xlMinimized = -4140, xlNormal = -4143 }
}
