/*
 * Builds DevExpress status reports for an activity. GetReport picks a layout file from the local
 * reports folder, loads it, binds the activity and its entries as data, and sets parameters,
 * filter and user properties before returning it. For internal licences with icons shown, a
 * placeholder in the Visual Basic report script is replaced with code from
 * GetTextBausteineFunctionForReportScript that colors table rows by activity button name. In test
 * mode, a failed document build overwrites the default layout with the no-icons layout and
 * rebuilds once.
 */
using static Elledex.Core.Common;
using DevExpress.XtraReports;
using DevExpress.XtraReports.Parameters;
using DevExpress.XtraReports.UI;
using Elledex.Core.Items;
using static Elledex.Core.Items.MasterData;
using NLog;
using PGK.Extensions;
using PostSharp.Patterns.Diagnostics;
using System;
using System.Linq;

namespace Elledex.Core
{
    public static partial class ActivityExtension
    {
        [Log]
        public static void CreateDocumentSafely(this XtraReport obj)
        {
            // Creates the printing document from the report; any error is ignored.
            try
            {
                // Any running page build is stopped before a new one starts. The catch hides
                // failures from both calls, so callers cannot tell whether a document was built.
                obj.StopPageBuilding();
                obj.CreateDocument();
            }
            catch (Exception ex)
            {
                // Like how the Visual Basic Error Handler works, simply ignore.
            }
        }

        /// <summary>
        /// Gets the status report for the activity.
        /// </summary>
        [Log]
        public static XtraReport GetReport(this ActivityItem obj, string filter = "", bool noIcons = false, bool testReport = false, string reportFileName = "", bool designer = false)
        {
            // This default is replaced below only when the alternative file exists, so a missing
            // file falls back to Statusmail.repx.
            var reportPath = System.IO.Path.Combine(Common.LocalReportsPath, "Statusmail.repx");
            // The configuration flag forces no-icons mode even when the caller passes false.
            noIcons = noIcons || Common.OIConfig.StatusMailWithNoIcons;
            if (reportFileName.IsEmptyOrWhiteSpace())
            {
                // Test runs keep the default layout even in no-icons mode, so the test exercises
                // Statusmail.repx itself.
                if (noIcons && !testReport)
                {
                    var newReportPath = System.IO.Path.Combine(Common.LocalReportsPath, "StatusMail-OhneIcons.repx");
                    if (System.IO.File.Exists(newReportPath)) reportPath = newReportPath;
                }
            }
            else
            {
                var newReportPath = System.IO.Path.Combine(Common.LocalReportsPath, reportFileName);
                if (System.IO.File.Exists(newReportPath)) reportPath = newReportPath;
            }

            // If loading yields null, an empty report is used, so the remaining setup always has
            // an object to configure.
            var report = reportPath.GetReportFromFile().IfNull(() => new XtraReport());
            report.ExportOptions.Html.InlineCss = true;
            report.ExportOptions.Html.ExportMode = DevExpress.XtraPrinting.HtmlExportMode.SingleFile;

            // Entries with files get their SharePoint path before the activity is bound, so the
            // report can show it.
            foreach (var dr in obj.ActivityEntries.Where(x => x.HasFile))
            {
                dr.FilePathSharepoint = Documents.GetOrOpenSharePointPath(dr.FilePath);
            }

            report.AddGlobalParametersAndSettings(obj.Subject);
            if (noIcons)
            {
                // An existing NoIcons parameter is reused, otherwise one is added, so layouts need
                // not declare it.
                var param = report.Parameters["NoIcons"];
                if (param.IsNotNull()) param.Value = true;
                else
                    report.Parameters.Add(new Parameter { Name = "NoIcons", Value = true });
            }

            var parameter = report.Parameters["VerteilerExternEmailString"];
            if (parameter.IsNotNull()) parameter.Value = obj.GetVerteilerEmailAddresses(Common.OIConfig.SendMailEmail1);
            else
                report.Parameters.Add(new Parameter { Name = "VerteilerExternEmailString", Value = obj.GetVerteilerEmailAddresses(Common.OIConfig.SendMailEmail1) });
            // The script is injected only at runtime, outside the designer, for Visual Basic
            // scripts with icons that contain the placeholder comment.
            if (designer == false && noIcons == false && report.ScriptLanguage == ScriptLanguage.VisualBasic && report.ScriptsSource.Contains("'Platzhalter Textbausteinfarben") && Common.OIConfig.IsLizenzFSIntern)
                report.ScriptsSource = report.ScriptsSource.Replace("'Platzhalter Textbausteinfarben", GetTextBausteineFunctionForReportScript());

            report.DataSource = obj;
            report.DataMember = nameof(obj.ActivityEntries);



            // Without a caller filter, Foldermail entries are excluded by comparing [Type] with
            // the enum's integer value. A caller filter has [tmpTo] mapped to [Mail.To].
            if (StringExtensions.IsEmpty(filter))
                report.FilterString = "[Type] <> {0}".FormatWith((int)ActivityEntry.ActivityEntryType.Foldermail);
            else
                report.FilterString = filter.Replace("[tmpTo]", "[Mail.To]");
            report.AddUserProperties(obj);

            if (testReport)
            {
                try
                {
                    report.StopPageBuilding();
                    report.CreateDocument();
                }
                catch (Exception)
                {
                    // If the no-icons file is missing, the report is returned even though building
                    // it failed.
                    var newReportPath = System.IO.Path.Combine(Common.LocalReportsPath, "StatusMail-OhneIcons.repx");
                    if (System.IO.File.Exists(newReportPath))
                    {
                        System.IO.File.Copy(newReportPath, System.IO.Path.Combine(Common.LocalReportsPath, "Statusmail.repx"), true);
                        // Passing testReport as false means the retry cannot recurse again.
                        return GetReport(obj, filter, noIcons, false, "", false);
                    }
                }
            }

            return report;
        }

        /// <summary>
        /// Den Textbausteine-Skriptcode erstellen
        /// </summary>
        [Log]
        private static string GetTextBausteineFunctionForReportScript()
        {
            var ret = string.Empty;

            try
            {
                // With no activity buttons, the empty string is returned, so the placeholder is
                // replaced by nothing.
                if (Common.MDB.ActivityButtons.Any())
                {
                    // The generated block resets the row to white and exits early when the current
                    // row has no text.
                    ret =
                        $"Try{"\r\n"}XRTableRow1.BackColor = Color.FromArgb(255,255,255){"\r\n"}" +
                        $"Dim currRowTxt = GetCurrentRow.SimpleText{"\r\n"}" +
                        $"if currRowTxt is nothing orelse currRowTxt.Length <1 Then{"\r\n"}" +
                        $"exit sub{"\r\n"}" +
                        $"end if{"\r\n"}";
                    Common.MDB.ActivityButtons.ForEach(dr =>
                    {
                        // The three fields become red, green and blue. Values outside 0–255 make
                        // FromArgb throw, and the catch below turns that into an empty result.
                        var color = System.Drawing.Color.FromArgb(dr.Cheader, dr.Centry, dr.Cfooter);

                        // One If is emitted per button. The name is placed inside a VB string
                        // literal exactly as stored.
                        ret +=
                        $@"If currRowTxt = ""{dr.Name}"" Then{"\r\n"}" +
                        $@"XRTableRow1.SetBackColor(Color.FromArgb({color.R}, {color.G}, {color.B})){"\r\n"}" +
                        $@"End If{"\r\n"}";
                    });


                    ret +=
                        $"catch ex as Exception{"\r\n"}" +
                        $"end try{"\r\n"}";

                    // A block that does not end with the closing end try is discarded rather than
                    // injected.
                    if (!ret.EndsWith($"end try{"\r\n"}"))
                        ret = string.Empty;
                }
            }
            catch (Exception ex)
            {
                ret = string.Empty;
            }

            return ret;
        }
    }
}
