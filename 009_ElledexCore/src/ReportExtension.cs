using System.Collections;
using System.Data;
using System.IO;
using System.Linq;
using DevExpress.XtraReports.Parameters;
using DevExpress.XtraReports.UI;

namespace Elledex.Core
{
    /// <summary>The reports (.repx): loaded from file and given their parameters.</summary>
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
            Parameter parameter = report.Parameters[name];
            if (parameter == null)
            {
                parameter = new Parameter { Name = name, Visible = false };
                report.Parameters.Add(parameter);
            }
            parameter.Value = value;
        }
    }
}
