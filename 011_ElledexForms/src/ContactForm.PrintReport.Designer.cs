using PGK.Extensions;
using System;
using System.Data;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Microsoft.VisualBasic.CompilerServices;
using Elledex.Core;
using DevExpress.XtraBars;
using DevExpress.XtraReports.UI;

namespace Elledex.Forms
{
    public partial class ContactForm
    {
        private void BarButtonItemResetWindow_ItemClick(object sender, ItemClickEventArgs e)
        {
            try
            {
                if (this.ShowMsgBox("Die Fenstereinstellungen werden jetzt zurückgesetzt.", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) == DialogResult.OK)
                {
                    this.ReloadFormWithOutSaveFormSettings(true);
                }
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                ProjectData.ClearProjectError();
            }
        }

        private string GetReportFilePath()
        {
            try
            {
                return (this.ContactItem.UserProperties?.Where((u) => u.Value == null).Any() ?? false) && File.Exists(Path.Combine(Elledex.Core.Common.PublicReportsPathContact, "Kontakt2APs.repx")) ? Path.Combine(Elledex.Core.Common.PublicReportsPathContact, "Kontakt2APs.repx") : Path.Combine(Elledex.Core.Common.PublicReportsPathContact, "Kontakt.repx");
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                ProjectData.ClearProjectError();
            }
            return Path.Combine(Elledex.Core.Common.PublicReportsPathContact, "Kontakt.repx");
        }

        private XtraReport GetReport()
        {
            var xtraReport = Elledex.Core.ReportExtension.GetReportFromFile(this.GetReportFilePath());
            if (ObjectExtensions.IsNotNull(xtraReport))
            {
                xtraReport.DataSource = this.ContactItemBindingSource;
                ReportExtension.AddGlobalParametersAndSettings(xtraReport, "");
                var userProperties = this.ContactItem.UserProperties;

                if (userProperties is null) return xtraReport;
                userProperties
                    .Where((r) => r.Value != null && !String.IsNullOrEmpty(r.PropertyName))
                    .ForEach((r) => ReportExtension.SetParameterValue(xtraReport, r.PropertyName, r.Value, 0, 0));
            }
            return xtraReport;
        }

        private void BarButtonItemPrint_ItemClick(object sender, ItemClickEventArgs e)
        {
            try
            {
                using (var xtraReport = this.GetReport())
                {
                    if (ObjectExtensions.IsNotNull(xtraReport))
                    {
                        new ReportPrintTool(xtraReport, false).PrintDialog();
                    }
                }
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                ex.Show("");
                ProjectData.ClearProjectError();
            }
        }

        private void BarButtonItemDesignReport_ItemClick(object sender, ItemClickEventArgs e)
        {
            try
            {
                ReportDesignerExtension.ShowDesigner(this?.GetReport() ?? new XtraReport(), this.ContactItemBindingSource, this.GetReportFilePath());
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                ex.Show("");
                ProjectData.ClearProjectError();
            }
        }
    }
}
