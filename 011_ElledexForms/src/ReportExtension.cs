using DevExpress.XtraReports.UI;
using Elledex.Forms;

namespace Elledex.Core
{
    /// <summary>The screens' reports opened in the designer (loading and parameters: 009's ReportExtension).</summary>
    public static class ReportDesignerExtension
    {
        /// <summary>Opens the report on this data in the designer; it saves to filePath.</summary>
        public static ReportDesignerForm ShowDesigner(this XtraReport report, object dataSource, string filePath)
        {
            report.DataSource = dataSource;
            var form = new ReportDesignerForm(report) { Filepath = filePath };
            form.Show();
            return form;
        }
    }
}
