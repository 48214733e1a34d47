// Stand-in for PDFCreator's spool folder (part of the outside program PDFCreator): each printed file
// is one PDF job there, named by the start time of the pdfcreator.exe that printed it, so jobs keep
// the order in which they were printed.
using System;
using System.Diagnostics;
using System.IO;
using System.Linq;
using UglyToad.PdfPig.Content;
using UglyToad.PdfPig.Core;
using UglyToad.PdfPig.Fonts.Standard14Fonts;
using UglyToad.PdfPig.Writer;

namespace PDFCreator
{
    /// <summary>
    /// Makes a job without any Windows printer: Print copies a PDF, lays out text files with PdfPig
    /// and hands office documents to LibreOffice, where PDFCreator gets its jobs from its printer
    /// driver. Each job is written as .part and then renamed to .pdf, so Jobs, which lists only
    /// .pdf files, never returns a half-written job.
    /// </summary>
    internal static class Spool
    {
        internal static string Folder => Path.Combine(Path.GetTempPath(), "PDFCreator", "Spool");

        internal static string[] Jobs()
        {
            Directory.CreateDirectory(Folder);
            return Directory.GetFiles(Folder, "*.pdf").OrderBy(f => f, StringComparer.Ordinal).ToArray();
        }

        internal static void Print(string file)
        {
            string ext = Path.GetExtension(file).ToLowerInvariant();
            byte[] pdf;
            if (ext == ".pdf")
                pdf = File.ReadAllBytes(file);
            else if (Setup.TextTypes.Contains(ext))
                pdf = TextToPdf(File.ReadAllText(file));
            else if (Setup.DocumentTypes.Contains(ext) && Setup.Office != null)
                pdf = OfficeToPdf(file);
            else
                throw new NotSupportedException("Die Datei '" + file + "' kann nicht gedruckt werden.");

            Directory.CreateDirectory(Folder);
            Process self = Process.GetCurrentProcess();
            string name = self.StartTime.ToUniversalTime().Ticks.ToString("D20") + "-" + self.Id;
            string part = Path.Combine(Folder, name + ".part");
            File.WriteAllBytes(part, pdf);
            File.Move(part, Path.ChangeExtension(part, ".pdf"));
        }

        private static byte[] TextToPdf(string text)
        {
            const int width = 95;
            var builder = new PdfDocumentBuilder();
            // DejaVu Sans (fontconfig's default font) also writes umlauts; Helvetica only Latin letters.
            const string dejaVu = "/usr/share/fonts/truetype/dejavu/DejaVuSans.ttf";
            PdfDocumentBuilder.AddedFont font = File.Exists(dejaVu)
                ? builder.AddTrueTypeFont(File.ReadAllBytes(dejaVu))
                : builder.AddStandard14Font(Standard14Font.Helvetica);
            PdfPageBuilder page = null;
            double y = 0;
            foreach (string whole in text.Replace("\r\n", "\n").Split('\n'))
            {
                string line = new string(whole.Replace("\t", "    ").Where(c => !char.IsControl(c)).ToArray());
                do
                {
                    if (page == null || y < 50)
                    {
                        page = builder.AddPage(PageSize.A4);
                        y = page.PageSize.Height - 50;
                    }
                    string piece = line.Length > width ? line.Substring(0, width) : line;
                    line = line.Substring(piece.Length);
                    if (piece.Length > 0) page.AddText(piece, 10, new PdfPoint(50, y), font);
                    y -= 12;
                } while (line.Length > 0);
            }
            return builder.Build();
        }

        private static byte[] OfficeToPdf(string file)
        {
            string outDir = Path.Combine(Path.GetTempPath(), "PDFCreator", Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(outDir);
            try
            {
                var start = new ProcessStartInfo(Setup.Office, "--headless --convert-to pdf --outdir \"" + outDir + "\" \"" + file + "\"") { UseShellExecute = false };
                using (Process office = Process.Start(start)) office.WaitForExit();
                string pdf = Path.Combine(outDir, Path.GetFileNameWithoutExtension(file) + ".pdf");
                if (!File.Exists(pdf)) throw new IOException("LibreOffice hat '" + file + "' nicht umgewandelt.");
                return File.ReadAllBytes(pdf);
            }
            finally
            {
                Directory.Delete(outDir, true);
            }
        }
    }
}
