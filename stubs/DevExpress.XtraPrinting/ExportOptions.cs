// Stand-in for DevExpress.XtraPrinting's export options (PDF, HTML, RTF) and the paper kind: plain
// settings that the stand-in exports read (the PDF's document information) or carry along.
namespace DevExpress.XtraPrinting
{
    public enum PdfACompatibility { None, PdfA1b, PdfA2b, PdfA3b, PdfA1a, PdfA2a, PdfA3a }

    public enum PdfJpegImageQuality { Lowest, Low, Medium, High, Highest }

    public enum HtmlExportMode { SingleFile, SingleFilePageByPage, DifferentFiles }

    public enum RtfExportMode { SingleFile, SingleFilePageByPage }

    public enum DXPaperKind { Custom, Letter, A3, A4, A5 }

    /// <summary>The document information written into the PDF.</summary>
    public class PdfDocumentOptions
    {
        public string Application { get; set; }
        public string Author { get; set; }
        public string Subject { get; set; }
        public string Title { get; set; }
        public string Keywords { get; set; }
    }

    public class PdfExportOptions
    {
        public PdfACompatibility PdfACompatibility { get; set; }
        public PdfJpegImageQuality ImageQuality { get; set; } = PdfJpegImageQuality.High;
        public PdfDocumentOptions DocumentOptions { get; } = new PdfDocumentOptions();
    }

    public class HtmlExportOptions
    {
        public bool InlineCss { get; set; }
        public HtmlExportMode ExportMode { get; set; }
    }

    public class RtfExportOptions
    {
        public RtfExportMode ExportMode { get; set; }
    }

    public class ExportOptions
    {
        public PdfExportOptions Pdf { get; } = new PdfExportOptions();
        public HtmlExportOptions Html { get; } = new HtmlExportOptions();
        public RtfExportOptions Rtf { get; } = new RtfExportOptions();
    }
}
