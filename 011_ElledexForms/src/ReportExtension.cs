using System.Collections;
using System.Data;
using System.IO;
using System.Linq;
using DevExpress.XtraReports.Parameters;
using DevExpress.XtraReports.UI;
using Elledex.Forms;

namespace Elledex.Core
{
    /// <summary>The screens' reports (.repx): loaded from file, given their parameters, opened in the designer.</summary>
    public static class ReportExtension
    {
        /// <summary>The report stored in the file; null when there is none.</summary>
        public static XtraReport GetReportFromFile(string path)
        {
            return File.Exists(path) ? XtraReport.FromFile(path, true) : null;
        }

        /// <summary>The parameters every report can use (the user), asked of nobody when it prints.</summary>
        public static void AddGlobalParametersAndSettings(XtraReport report, string userName)
        {
            report.RequestParameters = false;
            SetParameterValue(report, "Benutzer", string.IsNullOrEmpty(userName) ? Common.Benutzer : userName);
        }

        /// <summary>
        /// Sets the parameter (added when the report has none of that name); for a list of rows the value is
        /// the cell at rowIndex and columnIndex.
        /// </summary>
        public static void SetParameterValue(XtraReport report, string name, object value, int rowIndex = 0, int columnIndex = 0)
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

        /// <summary>Opens the report on this data in the designer; it saves to filePath.</summary>
        public static ReportDesignerForm ShowDesigner(XtraReport report, object dataSource, string filePath)
        {
            report.DataSource = dataSource;
            var form = new ReportDesignerForm(report) { Filepath = filePath };
            form.Show();
            return form;
        }
    }
}
