/*
 * Shared helpers that read the installed Outlook major version from the registry, take a folder
 * segment out of a document path relative to the configured roots, and handle exceptions as an
 * extension method. ShowError builds a report with environment details and writes it to the error
 * log. It keeps the last logged time and text in lastShownErrorDate and lastShownErrorText, so an
 * identical hidden error within a minute is not logged twice. It then closes any splash form and
 * chooses which message, if any, the user sees.
 */
using System;
using System.Collections.Generic;
using System.Runtime.InteropServices;
using System.Text.RegularExpressions;
using System.Windows.Forms;
using DevExpress.XtraSplashScreen;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace Elledex.Core
{
    public static partial class Common
    {
        public static int GetOutlookVersion()
        {
            try
            {
                // 16 is returned when the CurVer key is missing or the lookup throws.
                int OlVersion = 16;
                using (var hKey = My.MyProject.Computer.Registry.ClassesRoot.OpenSubKey("Outlook.Application\\CurVer"))
                {
                    if (hKey != null)
                    {
                        var strBuff = Conversions.ToString(hKey.GetValue(""));
                        // Parses the text after the last dot of the key's default value, so
                        // "Outlook.Application.16" gives 16.
                        int.TryParse(strBuff.Substring(strBuff.LastIndexOf(".") + 1), out OlVersion);
                    }
                }
                return OlVersion;
            }
            catch (Exception ex)
            {
                return 16;
            }
        }


        public static string GetIndexValueFromFilePath(string filePath, int indexPosition)
        {
            try
            {
                // The document root, or C:\Elledex when none is configured, is tried first and
                // then each file store path; the first root that the path starts with, ignoring
                // case, decides the result.
                var rootPaths = new List<string>() { OIConfig.Documents.RootPath.IfEmpty(@"C:\Elledex") };
                OIConfig.Outlook.VorgangArray.ForEach(c => rootPaths.Add(c.DocPath));
                foreach (var rootPath in rootPaths)
                {
                    
                    // A null rootPath is skipped and the next root is tried.
                    if (filePath != null && rootPath != null && filePath.ToLower().StartsWith(rootPath.ToLower()))
                    {
                        // Cuts the root off by its length; the case-insensitive test above means
                        // the remainder keeps the original casing.
                        filePath = filePath.Substring(rootPath.Length);
                        // Captures up to six leading folder names as I1 to I6, and each must be
                        // followed by a separator, so the file name itself is never captured. For
                        // root C:\Elledex and C:\Elledex\A\B\x.pdf the remainder \A\B\x.pdf gives
                        // I1 = A, I2 = B and I3 empty.
                        var matches = Regex.Match(filePath, @"[/\\]*((?'I1'[^/\\]*)[/\\]+){0,1}((?'I2'[^/\\]*)[/\\]+){0,1}((?'I3'[^/\\]*)[/\\]+){0,1}((?'I4'[^/\\]*)[/\\]+){0,1}((?'I5'[^/\\]*)[/\\]+){0,1}((?'I6'[^/\\]*)[/\\]+){0,1}");
                        if (matches.Success)
                        {
                            // A position outside 1 to 6 names a group the pattern lacks, which
                            // yields an empty value.
                            return matches.Groups[$@"I{indexPosition.ToString()}"].Value;
                        }
                    }
                }
            }
            catch (Exception ex)
            {
            }
            // Reached when no root matches or an exception was swallowed.
            return string.Empty;
        }

        
        public static void ShowError(this Exception ex, bool show = true, string DebugInfo = "")
        {
            try
            {
                string exStr = ex?.ToString();
                // A null exception becomes empty text, so the checks below still run.
                string text = exStr.IfEmpty("");
                if (text.Contains("XtraSpellChecker"))
                {
                    // Spell checker errors are still logged, but the user is not told.
                    show = false;
                }
                else if (text.ContainsAll("XtraSplashScreen", "SendCommand") || text.ContainsAny("IsExistSecondShortcut"))
                {
                    show = false;
                }
                else if (text.ContainsAny("Docking.Helpers.AutoHideMoveHelper", "Splash Form is not created", "RibbonSelectionInfo.ItemByShortcut"))
                {
                    // These errors are neither logged nor shown, and the splash form stays open.
                    return;
                }

                string osFullName = $"{My.MyProject.Computer.Info.OSFullName} v{RuntimeInformation.OSDescription.GetAfter("s").IfEmpty(RuntimeInformation.OSDescription)}";
                string testString = $"MS Outlook v{OutlookVersionString} ({(IsOLx64() ? 64 : 32)}bit)";
                
                // {0} is the newline and {1} a rule of 117 underscores. The remaining slots hold
                // the version, OS, Outlook and framework, the time, the user and machine, the show
                // flag and the full exception text.
                var errorText = " {1} {0}{0}Version: {2}{0}Aktuelle Software: {3} / {4} / {5}{0}Datum: {6}{0}User: {7} ({8}){0}Show: {9}{0}Text: {10}"
                    .FormatWith(
                        Environment.NewLine,
                        "_".Repeat(117),
                        OIVersion.IfEmpty(""), osFullName,
                        testString,
                        RuntimeInformation.FrameworkDescription,
                        DateTime.Now.ToString(),
                        _Benutzer.IfEmpty(Environment.UserName),
                        My.MyProject.Computer.Name,
                        show.ToString(),
                        text);

                if (DebugInfo.IsNotEmptyOrWhiteSpace())
                {
                    errorText += "\r\n".Repeat(2) + DebugInfo;
                }
                
                bool isRepeated = false;
                // Repeat suppression applies only outside debug mode, to errors that are not
                // shown, and once a previous time after the year 2000 exists.
                if (!DebugModus && !show && !lastShownErrorDate.IsEmpty() && !lastShownErrorDate.IsBefore(new DateTime(2000, 1, 1)))
                {
                    var diff = DateAndTime.Now - lastShownErrorDate;
                    // Compares only from "Show:" onward, so the header and date do not count. The
                    // same tail within 60 seconds is treated as a repeat.
                    if (diff.TotalSeconds <= 60 && !lastShownErrorText.IsEmptyOrWhiteSpace() && Operators.CompareString(lastShownErrorText.Substring(lastShownErrorText.IndexOf("Show:")), errorText.Substring(errorText.IndexOf("Show:")), false) == 0)
                    {
                        isRepeated = true;
                    }
                }

                if (!isRepeated)
                {
                    WriteErrorLogAndDeleteOldFiles(errorText);
                }
                // Updated even for repeats, so identical errors arriving less than a minute apart
                // keep being suppressed.
                lastShownErrorDate = DateAndTime.Now;
                lastShownErrorText = errorText;
               
            }
            catch (Exception)
            {
            }

            // Runs even when building or writing the log threw.
            SplashScreenManager.CloseForm(false);
            try
            {
                if (ex != null && (ex.IsOfType<OutOfMemoryException>() || ex.Message.ToLower().Contains("outofmemoryexception")))
                {
                    // Out-of-memory errors from this drawing helper are logged but the user is not
                    // told.
                    if (ex.StackTrace.Contains("DevExpress.Office.Drawing.ShapeEffectBuildHelper.WidenFigure"))
                    {
                        return;
                    }
                    Interaction.MsgBox("Bitte starten Sie Outlook Elledex neu! Der Arbeitsspeicher ist ausgelastet.", MsgBoxStyle.Critical, "Outlook Elledex");
                }
                else if (ex?.Message.ContainsEquivalenceTo("ActiveX") == true && ex?.StackTrace?.ToLower()?.Contains("pdfcreator") == true)
                {
                    ControlExtension.ShowMsgBox("Für diesen Dateitypen ist der PDFCreator Version 1.7.3. erforderlich. Bitte installieren Sie diesen.");
                }
                else if (ex?.Message.ContainsEquivalenceTo("Interface not supported") == true && ex?.StackTrace?.Contains("set_MAPIOBJECT") == true)
                {
                    ControlExtension.ShowMsgBox("Es ist ein kritischer Fehler beim Zugriff auf Outlook aufgetreten." + "\r\n" + "\r\n" + "Bitte führen Sie eine Outlook Reparatur durch oder wenden sich an Ihren Admnistrator." + "\r\n" + "\r\n" + "Änderungen an Vorgängen / Kontakten können zur Zeit nicht gespeichert werden!", MessageBoxButtons.OK, MessageBoxIcon.Hand);
                }
                else if (show)
                {
                    // The user sees only the message, not the stack trace, with any debug info
                    // appended.
                    var msgBoxText = ex?.Message;
                    if (DebugInfo.IsNotEmptyOrWhiteSpace())
                    {
                        msgBoxText += "\r\n".Repeat(2) + "Weitere Informationen:\r\n" + DebugInfo;
                    }
                    
                    ControlExtension.ShowMsgBox(msgBoxText, MessageBoxButtons.OK, MessageBoxIcon.Hand);
                }
            }
            catch (Exception)
            {
            }
        }
    }
}
