using System.IO;
using DevExpress.XtraReports.Parameters;
using DevExpress.XtraReports.UI;

namespace Elledex.Core
{
    /// <summary>The reports' files, parameters, filter and PDF export as ReportGenerator and the screens use them.</summary>
    public static class XtraReportExtension
    {
        /// <summary>
        /// Sets the report's parameter of that name; one the report lacks is added (hidden) only with
        /// addIfNotInReport, and with doNotAddIfValueIsEmpty an empty value changes nothing.
        /// </summary>
        public static void AddParamter(this XtraReport report, string name, object value, bool addIfNotInReport = false, bool doNotAddIfValueIsEmpty = false)
        {
            if (doNotAddIfValueIsEmpty && (value == null || value is string text && text.Trim().Length == 0))
                return;
            Parameter parameter = report.Parameters[name];
            if (parameter == null)
            {
                if (!addIfNotInReport)
                    return;
                parameter = new Parameter { Name = name, Visible = false };
                report.Parameters.Add(parameter);
            }
            parameter.Value = value;
        }

        public static void AddParamter(this XtraReport report, ReportGenerator.Parameter parameter) =>
            report.AddParamter(parameter.Name, parameter.Value, parameter.AddIfNotInReport, parameter.DoNotAddIfValueIsEmpty);

        /// <summary>Replaces the report's filter (a criteria string over its rows).</summary>
        public static void SetNewFilterString(this XtraReport report, string filterString) => report.FilterString = filterString;

        /// <summary>Exports the report as a PDF into a new temporary folder, named fileName (else the report's name); returns its path.</summary>
        public static string ExportToPDFAndReturnTempFile(this XtraReport report, string fileName)
        {
            string name = string.IsNullOrWhiteSpace(fileName) ? (string.IsNullOrWhiteSpace(report.DisplayName) ? report.Name : report.DisplayName) : fileName;
            name = Path.GetFileNameWithoutExtension(string.IsNullOrWhiteSpace(name) ? "Report" : name);
            foreach (char c in Path.GetInvalidFileNameChars())
                name = name.Replace(c, '_');
            string folder = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName());
            Directory.CreateDirectory(folder);
            string path = Path.Combine(folder, name + ".pdf");
            report.ExportToPdf(path);
            return path;
        }
    }
}
