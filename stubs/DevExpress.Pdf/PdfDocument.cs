// Stand-in for DevExpress.Pdf, the member 013 (Postbuch) reads: the program that created a PDF (its document information).
namespace DevExpress.Pdf
{
    public partial class PdfDocument
    {
        public string Creator { get; set; }
    }
}
