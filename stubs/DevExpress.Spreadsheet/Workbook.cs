// Stand-in for DevExpress.Spreadsheet's Workbook (called by 009's Documents): a workbook is the text
// of its cells, read from an XLSX file (each sheet's rows, shared and inline strings and values) or
// a CSV file; ExportToPdf writes each sheet's name and rows, cells separated by tabs, through the
// XtraPrinting stand-in. Charts are not drawn; the chart services handed in are only kept.
using System;
using System.Collections.Generic;
using System.IO;
using System.IO.Compression;
using System.Linq;
using System.Xml.Linq;
using DevExpress.XtraPrinting;

namespace DevExpress.Spreadsheet
{
    public class Workbook : IDisposable
    {
        static readonly XNamespace S = "http://schemas.openxmlformats.org/spreadsheetml/2006/main";
        readonly Dictionary<Type, object> services = new Dictionary<Type, object>();
        readonly List<string> lines = new List<string>();

        public void AddService(Type serviceType, object service) => services[serviceType] = service;

        public bool LoadDocument(string path)
        {
            lines.Clear();
            string ext = Path.GetExtension(path).ToLowerInvariant();
            if (ext == ".csv") lines.AddRange(File.ReadAllLines(path).Select(l => l.Replace(';', '\t')));
            else if (ext == ".xlsx" || ext == ".xlsm") using (var file = File.OpenRead(path)) ReadXlsx(file);
            else throw new NotSupportedException("The spreadsheet stand-in reads XLSX and CSV: " + path);
            return true;
        }

        /// <summary>Reads an XLSX workbook from its bytes.</summary>
        public bool LoadDocument(byte[] data)
        {
            lines.Clear();
            using (var stream = new MemoryStream(data)) ReadXlsx(stream);
            return true;
        }

        /// <summary>The sheets' names and rows, cells separated by tabs.</summary>
        public string Text => string.Join("\r\n", lines);

        void ReadXlsx(Stream file)
        {
            using (var zip = new ZipArchive(file, ZipArchiveMode.Read))
            {
                XDocument Load(string name) { var e = zip.GetEntry(name); if (e == null) return null; using (var s = e.Open()) return XDocument.Load(s); }
                var shared = Load("xl/sharedStrings.xml")?.Root.Elements(S + "si").Select(si => string.Concat(si.Descendants(S + "t").Select(t => t.Value))).ToList() ?? new List<string>();
                var names = Load("xl/workbook.xml")?.Descendants(S + "sheet").Select(s => (string)s.Attribute("name")).ToList() ?? new List<string>();
                var sheets = zip.Entries.Where(e => e.FullName.StartsWith("xl/worksheets/sheet") && e.FullName.EndsWith(".xml"))
                    .OrderBy(e => e.FullName.Length).ThenBy(e => e.FullName).ToList();
                for (int i = 0; i < sheets.Count; i++)
                {
                    lines.Add(i < names.Count ? names[i] : Path.GetFileNameWithoutExtension(sheets[i].Name));
                    foreach (var row in Load(sheets[i].FullName).Descendants(S + "row"))
                        lines.Add(string.Join("\t", row.Elements(S + "c").Select(c =>
                        {
                            string type = (string)c.Attribute("t"), value = (string)c.Element(S + "v");
                            if (type == "s") return shared[int.Parse(value)];
                            if (type == "inlineStr") return string.Concat(c.Descendants(S + "t").Select(t => t.Value));
                            return value ?? "";
                        })));
                    lines.Add("");
                }
            }
        }

        public void ExportToPdf(string path) => ExportToPdf(path, null);

        public void ExportToPdf(string path, PdfExportOptions options) => PlainOutput.WritePdf(path, Path.GetFileNameWithoutExtension(path), lines, options);

        public void Dispose() { }
    }
}

namespace DevExpress.XtraSpreadsheet.Services
{
    public interface IChartControllerFactoryService { }

    public interface IChartImageService { }
}

namespace DevExpress.XtraSpreadsheet.Services.Implementation
{
    public class ChartControllerFactoryService : IChartControllerFactoryService { }

    public class ChartImageService : IChartImageService { }
}
