// Stand-in for DevExpress.XtraPdfViewer (DevExpress's PDF viewer, a renderer): a plain stand-in that
// shows the loaded document's file name and page count (counted from the file's page objects).
using System;
using System.IO;
using System.Text.RegularExpressions;
using System.Windows.Forms;

namespace DevExpress.XtraPdfViewer
{
    public enum PdfZoomMode { Custom, ActualSize, PageLevel, FitToWidth, FitToVisible }
    public enum PdfNavigationPaneVisibility { Default, Hidden, Collapsed, Expanded, Visible }

    /// <summary>
    /// Shows only the file name and a page count, found by matching /Type /Page in the file's text,
    /// where DevExpress's viewer displays the pages themselves.
    /// </summary>
    public class PdfViewer : Control
    {
        readonly Label info = new Label { Dock = DockStyle.Fill, TextAlign = System.Drawing.ContentAlignment.MiddleCenter };
        public PdfViewer() { Controls.Add(info); }
        public string DocumentFilePath { get; private set; }
        public bool IsDocumentOpened => DocumentFilePath != null;
        public int PageCount { get; private set; }
        public PdfZoomMode ZoomMode { get; set; }
        public float ZoomFactor { get; set; } = 100;
        public PdfNavigationPaneVisibility NavigationPaneVisibility { get; set; }
        public bool ReadOnly { get; set; }
        public bool DetachStreamAfterLoadComplete { get; set; }
        public int PasswordAttemptsLimit { get; set; } = 3;
        public object MenuManager { get; set; }
        public void LoadDocument(string path) { using (var s = File.OpenRead(path)) LoadDocument(s); DocumentFilePath = path; Show(Path.GetFileName(path)); }
        public void LoadDocument(Stream stream)
        {
            var text = new StreamReader(stream, System.Text.Encoding.GetEncoding(28591)).ReadToEnd();
            PageCount = Regex.Matches(text, @"/Type\s*/Page\b").Count;
            DocumentFilePath = DocumentFilePath ?? "";
            Show("PDF");
        }
        void Show(string name) => info.Text = name + Environment.NewLine + PageCount + " Seite(n)";
        public void CloseDocument() { DocumentFilePath = null; PageCount = 0; info.Text = ""; }
        public void CreateRibbon() { }
        public void CreateBars() { }
    }
}
