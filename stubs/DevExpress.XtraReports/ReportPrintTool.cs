// Stand-in for DevExpress XtraReports' print tool (a renderer): 011's ContactForm previews and prints a
// report through it; the preview is the report's own, and printing sends the report's lines to the
// chosen printer.
using System.Drawing.Printing;
using System.Linq;
using System.Windows.Forms;

namespace DevExpress.XtraReports.UI
{
    public class ReportPrintTool : System.IDisposable
    {
        readonly XtraReport report;

        public ReportPrintTool(XtraReport report) : this(report, true) { }

        public ReportPrintTool(XtraReport report, bool createDocument) { this.report = report; }

        public void ShowRibbonPreviewDialog(IWin32Window owner) => report.ShowPreview();

        public void ShowPreviewDialog() => report.ShowPreview();

        /// <summary>Asks for a printer, then prints the report's lines on it; false when cancelled.</summary>
        public bool? PrintDialog()
        {
            using (var document = new PrintDocument())
            using (var dialog = new System.Windows.Forms.PrintDialog { Document = document })
            {
                if (dialog.ShowDialog() != DialogResult.OK) return false;
                var lines = report.DocumentLines().ToList();
                int next = 0;
                document.PrintPage += (s, e) =>
                {
                    float y = e.MarginBounds.Top;
                    using (var font = new System.Drawing.Font("Arial", 10))
                        while (next < lines.Count && y + font.Height <= e.MarginBounds.Bottom)
                        {
                            e.Graphics.DrawString(lines[next++], font, System.Drawing.Brushes.Black, e.MarginBounds.Left, y);
                            y += font.Height;
                        }
                    e.HasMorePages = next < lines.Count;
                };
                document.Print();
                return true;
            }
        }

        public void Dispose() { }
    }

    public partial class XtraReport
    {
        /// <summary>The lines the report shows (its title, then its document).</summary>
        internal System.Collections.Generic.IEnumerable<string> DocumentLines() => new[] { Title }.Concat(Document());
    }
}
