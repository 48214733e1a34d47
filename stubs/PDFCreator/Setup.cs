// Stand-in for the PDFCreator setup (part of the outside program PDFCreator): registers the program
// where PDFCreator's callers look for it, its printers, and a print verb for the file types it prints.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using Microsoft.Win32;

namespace PDFCreator
{
    /// <summary>
    /// Registers a printer only as a value under the Printers key of the local machine, which
    /// IsPrinter reads back; unlike the PDFCreator setup, it installs no Windows printer, and the
    /// print verb it writes for each file type starts this program with /PrintFile.
    /// </summary>
    internal static class Setup
    {
        private const string ProgramKey = @"SOFTWARE\pdfforge\PDFCreator\Program";
        private const string PrintersKey = @"SOFTWARE\pdfforge\PDFCreator\Printers";
        internal static readonly string[] TextTypes = { ".txt", ".csv", ".log" };
        internal static readonly string[] DocumentTypes = { ".doc", ".docx", ".odt", ".rtf", ".xls", ".xlsx", ".ods", ".ppt", ".pptx", ".odp" };

        /// <summary>LibreOffice on the PATH, which turns documents into PDF; null when there is none.</summary>
        internal static string Office =>
            new[] { "libreoffice", "soffice" }
                .SelectMany(name => (Environment.GetEnvironmentVariable("PATH") ?? "").Split(':').Select(dir => Path.Combine(dir, name)))
                .FirstOrDefault(File.Exists);

        internal static void Install(string printer)
        {
            if (string.IsNullOrEmpty(printer)) throw new ArgumentException("/PrinterName=<Drucker> fehlt.");
            string exe = typeof(Setup).Assembly.Location;
            using (RegistryKey key = Registry.LocalMachine.CreateSubKey(ProgramKey))
                key.SetValue("ApplicationPath", Path.GetDirectoryName(exe));
            using (RegistryKey key = Registry.LocalMachine.CreateSubKey(PrintersKey))
                key.SetValue(printer, "");

            var types = new List<string>(TextTypes) { ".pdf" };
            if (Office != null) types.AddRange(DocumentTypes);
            foreach (string ext in types)
            {
                string fileClass;
                using (RegistryKey extKey = Registry.ClassesRoot.CreateSubKey(ext))
                {
                    fileClass = extKey.GetValue("") as string;
                    if (string.IsNullOrEmpty(fileClass))
                    {
                        fileClass = "PDFCreator" + ext;
                        extKey.SetValue("", fileClass);
                    }
                }
                using (RegistryKey command = Registry.ClassesRoot.CreateSubKey(fileClass + @"\shell\print\command"))
                    command.SetValue("", "\"" + exe + "\" /PrintFile=\"%1\"");
            }
        }

        internal static bool IsPrinter(string printer)
        {
            using (RegistryKey key = Registry.LocalMachine.OpenSubKey(PrintersKey))
                return !string.IsNullOrEmpty(printer) && key?.GetValue(printer) != null;
        }
    }
}
