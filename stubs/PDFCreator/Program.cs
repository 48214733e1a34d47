// Stand-in for pdfcreator.exe, the PDFCreator program (an outside program that can't be had here).
// "/PrintFile=<file> /PrinterName=<printer>" prints a file to a PDFCreator printer: the file becomes
// one PDF job in the spool folder, where JobQueue finds it. "/Install /PrinterName=<printer>" is the
// setup: it registers the program, the printer and the print verb of the file types it prints.
using System;
using System.IO;
using System.Linq;

namespace PDFCreator
{
    internal static class Program
    {
        private static int Main(string[] args)
        {
            try
            {
                string printer = Switch(args, "PrinterName");
                if (args.Any(a => a.Equals("/Install", StringComparison.OrdinalIgnoreCase)))
                {
                    Setup.Install(printer);
                    return 0;
                }
                string file = Switch(args, "PrintFile");
                if (file == null) throw new ArgumentException("/PrintFile=<Datei> fehlt.");
                if (!Setup.IsPrinter(printer)) throw new ArgumentException("Drucker '" + printer + "' ist nicht installiert.");
                Spool.Print(Path.GetFullPath(file));
                return 0;
            }
            catch (Exception ex)
            {
                Console.Error.WriteLine(ex.Message);
                return 1;
            }
        }

        private static string Switch(string[] args, string name)
        {
            string prefix = "/" + name + "=";
            string arg = args.FirstOrDefault(a => a.StartsWith(prefix, StringComparison.OrdinalIgnoreCase));
            return arg?.Substring(prefix.Length).Trim('"');
        }
    }
}
