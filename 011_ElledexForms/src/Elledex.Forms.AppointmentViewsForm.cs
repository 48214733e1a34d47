/*
 * Three ribbon click handlers on the appointment views form fill the shared report generator
 * repGen with report definitions, then either render them through GenerateReport or open one in
 * the report designer. One handler loads every report from a folder picked by the clicked item;
 * the others let the user pick .repx files under the appointment reports path. Both file-picking
 * handlers refuse to run while the document folder is offline, and they show any exception in a
 * message instead of letting it escape.
 */
#pragma warning disable CS1591

namespace Elledex.Forms
{
    using System;
    using System.Linq;
    using System.Windows.Forms;
    using DevExpress.XtraBars;
    using DevExpress.XtraEditors;
    using Elledex.Core;
    using Elledex.Enums;
    using Microsoft.VisualBasic.CompilerServices;
    using PostSharp.Patterns.Diagnostics;
    using SC = PGK.Extensions.StringExtensions;

    public partial class AppointmentViewsForm : DevExpress.XtraBars.Ribbon.RibbonForm
    {

        [LogTrace(Override = LogOverrideStrategies.Override)]
        private void GenerateReportviaSelection(object sender, ItemClickEventArgs e)
        {
            // The clicked item's Tag names a subfolder of the appointment reports path. For
            // example, a Tag of "Monthly" loads the reports in that path combined with "Monthly".
            // Unlike the other handlers, this one has no offline check or catch.
            repGen.AddReportsDynamicallyFromFolder(System.IO.Path.Combine(Common.PublicReportsPathAppointment, e.Item.Tag.ToString()), true);
            GenerateReport();
            return;
        }

        [LogTrace(Override = LogOverrideStrategies.Override)]
        private void OpenReport(object sender, ItemClickEventArgs e)
        {
            try
            {
                // Checking before the dialog opens means no file access is tried while the folder
                // is offline. The user sees a message and nothing is loaded or cleared.
                if (Common.IsDocFolderOffline)
                {
                    this.ShowMsgBox("Diese Funktion ist nur im Online-Modus verfügbar" + "\r\n" + "\r\n" + "Bitte überprüfen Sie Ihre Netzwerkverbindungen.");
                    return;
                }

                using (OpenFileDialog dlg = new OpenFileDialog() { InitialDirectory = Common.PublicReportsPathAppointment, DefaultExt = "repx" })
                {
                    dlg.Multiselect = true;
                    if (dlg.ShowDialog() == DialogResult.OK)
                    {
                        // Earlier reports are cleared and disposed so that only the files just
                        // chosen are generated together.
                        repGen.ReportObjectList.ClearAndDispose();
                        var args = dlg.FileNames;
                        // Each selected file is added in the order the dialog returns them.
                        for (int i = 0, loopTo = args.Length - 1; i <= loopTo; i++)
                        {
                            string f = args[i];
                            repGen.AddReportFromFile(f, false);
                        }

                        GenerateReport();
                    }
                }
            }
            catch (Exception ex)
            {
                // Any exception raised while loading or generating is shown to the user here and
                // goes no further.
                ex.Show("");
            }
        }

        [LogTrace(Override = LogOverrideStrategies.Override)]
        private void OpenDesigner(object sender, ItemClickEventArgs e)
        {
            try
            {
                if (Common.IsDocFolderOffline)
                {
                    this.ShowMsgBox("Diese Funktion ist nur im Online-Modus verfügbar" + "\r\n" + "\r\n" + "Bitte überprüfen Sie Ihre Netzwerkverbindungen.");
                    return;
                }

                using (OpenFileDialog dlg = new OpenFileDialog() { InitialDirectory = Common.PublicReportsPathAppointment, DefaultExt = "repx" })
                {
                    if (dlg.ShowDialog() == DialogResult.OK)
                    {
                        repGen.ReportObjectList.ClearAndDispose();
                        repGen.AddReportFromFile(dlg.FileName, false);
                        // Because the list was just cleared, FirstOrDefault is the single report
                        // loaded from the chosen file. Its global parameters and settings are
                        // applied before the designer opens.
                        repGen.ReportObjectList.FirstOrDefault().AddGlobalParametersAndSettings("");
                        // The designer gets the appointments table as data and the file path of
                        // the chosen report.
                        repGen.ReportObjectList.FirstOrDefault().ShowDesigner(Common.TblAppointments, dlg.FileName);
                    }
                }
            }
            catch (Exception ex)
            {
                ex.Show("");
            }
        }
    }

}
