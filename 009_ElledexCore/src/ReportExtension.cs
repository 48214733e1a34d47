using System.Collections;
using System.Data;
using System.IO;
using System.Linq;
using DevExpress.XtraReports.Parameters;
using DevExpress.XtraReports.UI;

namespace Elledex.Core
{
    /// <summary>The reports (.repx): loaded from file, given their parameters and filter, exported as PDF.</summary>
    public static class ReportExtension
    {
        /// <summary>The report stored in the file; null when there is none.</summary>
        public static XtraReport GetReportFromFile(this string path)
        {
            return File.Exists(path) ? XtraReport.FromFile(path, true) : null;
        }

        /// <summary>
        /// The parameters every report can use (the user), asked of nobody when it prints; a given
        /// title (the activity's subject) names the report's document.
        /// </summary>
        public static void AddGlobalParametersAndSettings(this XtraReport report, string title)
        {
            report.RequestParameters = false;
            if (!string.IsNullOrEmpty(title))
                report.DisplayName = title;
            SetParameterValue(report, "Benutzer", Common.Benutzer);
        }

        /// <summary>The activity's user properties as the report's parameters, each under its name.</summary>
        public static void AddUserProperties(this XtraReport report, Items.ActivityItem activity)
        {
            if (activity?.UserProperties == null) return;
            foreach (Items.dsUserProperties.UserPropertyRow row in activity.UserProperties.Rows)
                SetParameterValue(report, row.Name, row.Value);
        }

        /// <summary>
        /// Sets the parameter (added when the report has none of that name); for a list of rows the value is
        /// the cell at rowIndex and columnIndex.
        /// </summary>
        public static void SetParameterValue(this XtraReport report, string name, object value, int rowIndex = 0, int columnIndex = 0)
        {
            if (value is IEnumerable rows && !(value is string))
            {
                DataRow row = rows.OfType<DataRow>().ElementAtOrDefault(rowIndex);
                value = row?[columnIndex];
            }
            report.AddParamter(name, value, true);
        }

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
