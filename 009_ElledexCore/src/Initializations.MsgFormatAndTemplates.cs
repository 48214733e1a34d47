/*
 * Mirrors user and installation settings into shared state at startup, and every step swallows its
 * own exceptions. One method reads the Outlook editor preference from the Office 14.0 to 16.0
 * registry keys into Common.DefaultMSGBodyFormat. Another copies a configured script from the
 * public path into the local working path, then has the late-bound main form load it and set its
 * timer. A recursive method keeps a local copy of the template folder tree in step with the global
 * one: it copies new or newer files and deletes local entries that no longer exist globally.
 */
#pragma warning disable

using System;
using Microsoft.VisualBasic;
using System.Windows.Forms;
using System.IO;
using System.Collections.Generic;
using System.Linq;
using Microsoft.VisualBasic.CompilerServices;
using Microsoft.Win32;
using OlBodyFormat = Microsoft.Office.Interop.Outlook.OlBodyFormat;
using NLog;
using PostSharp.Patterns.Diagnostics;

namespace Elledex.Core
{
    public partial class Initializations
    {

        // [20241104] OI-46900 Default für MSG-Format bei Antworten und Weiterleitungen setzen
        private static void InitDefaultMSGFormatForReplies()
        {

            if (Common.OIConfig.UseOLDefaultFormatForReply)
            {
                try
                {
                    int i;

                    // Probes the 14.0, 15.0 and 16.0 keys in that order, and the first key that
                    // exists decides.
                    for (i = 14; i <= 16; i++)
                    {
                        using (var registryKey = My.MyProject.Computer.Registry.CurrentUser.OpenSubKey($@"SOFTWARE\Microsoft\Office\{i}.0\Outlook\Options\Mail"))
                        {
                            if (registryKey.IsNotNull())
                            {
                                // A missing EditorPreference falls back to 9, which matches no
                                // case, so DefaultMSGBodyFormat keeps its prior value.
                                switch (Conversions.ToInteger(registryKey.GetValue("EditorPreference", 9)))
                                {
                                    case 65536: // OL_FORMAT_PLAIN
                                        Common.DefaultMSGBodyFormat = OlBodyFormat.olFormatPlain;
                                        break;
                                    case 131072: // OL_FORMAT_HTML
                                        Common.DefaultMSGBodyFormat = OlBodyFormat.olFormatHTML;
                                        break;
                                    case 196610: // OL_FORMAT_RICHTEXT
                                        Common.DefaultMSGBodyFormat = OlBodyFormat.olFormatRichText;
                                        break;
                                }

                                // This leaves the version loop, not just the switch: if keys for
                                // 14.0 and 16.0 both exist, only 14.0 is read, even when its value
                                // matches no case.
                                break;
                            }
                        }
                    }
                }
                catch (Exception ex)
                {
                }
            }

        }


        /// <summary>The program's main form, bound late: it loads the automatic script and runs its timer.</summary>
        private static dynamic MainForm => Common.MainForm;

        // [20231109] auto run
        private static void InitAutoScriptTimer()
        {

            try
            {
                // Runs only for the named license or an internal license, and only when both a
                // positive interval and a script file name are configured.
                if (Common.OIConfig.LizenzName.ContainsEquivalenceTo("MELVIRA") || Common.OIConfig.IsLizenzFSIntern)
                {
                    if (Common.OIConfig.AutoRunScriptTimeMin > 0 && Common.OIConfig.AutoRunScriptFileName.IsNotEmptyOrWhiteSpace())
                    {
                        var srcScriptFile = Common.GetPublicPath(Common.OIConfig.AutoRunScriptFileName);
                        var destFile = Path.Combine(Common.LocalWorkingPath, Common.OIConfig.AutoRunScriptFileName);
                        if (File.Exists(srcScriptFile))
                        {
                            try
                            {
                                // Overwrites the local copy; a failed copy is ignored, so an
                                // earlier local copy, if present, is still loaded below.
                                File.Copy(srcScriptFile, destFile, true);
                            }
                            catch (Exception ex)
                            {
                            }
                        }

                        if (File.Exists(destFile))
                        {
                            // MainForm is dynamic, so these calls bind at run time; the script is
                            // loaded before the timer is set.
                            Common.MainForm.RunInUIThread(() =>
                            {
                                MainForm.LoadScriptFromPath(destFile, false, false, true, false);
                                MainForm.SetAutoScriptTimer();
                            });
                        }

                    }

                }
            }
            catch (Exception ex)
            {
            }

        }


        // [20240713] OI-46214
        private static void CopyTemplatesLocal(string templatepathGlobal = "")
        {

            try
            {
                // The same check runs again at each recursion level, so each subfolder call
                // returns early when mirroring is off.
                if (APIOI.FileModeBackupIsActive && !Common.IsDocFolderOffline)
                {
                    // The top-level call passes no path and so starts at the configured template
                    // root.
                    templatepathGlobal = templatepathGlobal.IfEmptyOrWhiteSpace(Common.OIConfig.Documents.TemplatePath);
                    var dirTplGlobal = new DirectoryInfo(templatepathGlobal);
                    // The local folder is the global path minus the template root: root T:\Tpl and
                    // folder T:\Tpl\Letters give "\Letters", then "Letters" under
                    // LocalTemplatesPath; the root itself gives "" and maps to LocalTemplatesPath.
                    var dirTplLocal = new DirectoryInfo(Path.Combine(Common.LocalTemplatesPath, dirTplGlobal.FullName.Substring(Common.OIConfig.Documents.TemplatePath.Length).EnsureStartsWith(@"\").Substring(1)));
                    dirTplLocal.Create();
                    // Global files whose names start with "~" are never copied.
                    dirTplGlobal.GetFiles().Where(f => !f.Name.StartsWith("~")).ForEach(f =>
                    {
                        var fileTplLocal = Path.Combine(dirTplLocal.FullName, f.Name);
                        if (!File.Exists(fileTplLocal))
                        {
                            f.CopyTo(fileTplLocal);
                        }
                        else
                        {
                            var fileTplGlobal = Path.Combine(dirTplGlobal.FullName, f.Name);
                            var fileInfoLocal = new FileInfo(fileTplLocal);
                            var fileInfoGlobal = new FileInfo(fileTplGlobal);
                            // The same 20 minutes are added to both sides, so a local file written
                            // at 10:00 UTC is replaced by a global one written at 10:05.
                            if (fileInfoLocal.LastWriteTimeUtc.AddMinutes(20d) < fileInfoGlobal.LastWriteTimeUtc.AddMinutes(20d))
                            {
                                var debugFileMessage = $"Overwriting Local File (Reason: LastWriteTime)" +
                                    $"{Environment.NewLine}SourceFile: {fileTplGlobal}" +
                                    $"{Environment.NewLine}SourceFile.LastWriteTime: {fileInfoGlobal.LastWriteTimeUtc}" +
                                    $"{Environment.NewLine}TargetFile: {fileTplLocal}" +
                                    $"{Environment.NewLine}TargetFile.LastWriteTime: {fileInfoLocal.LastWriteTimeUtc}";
                                Common.LogDebug(debugFileMessage);
                                fileInfoGlobal.CopyTo(fileTplLocal, true);
                            }
                        }
                    });

                    var fileTplLocalList = new List<string>();
                    // Cleanup has no "~" filter, so a local "~" file without a global counterpart
                    // is deleted too.
                    dirTplLocal.GetFiles().ForEach(ftlf => { if (!File.Exists(Path.Combine(dirTplGlobal.FullName, ftlf.Name))) fileTplLocalList.Add(ftlf.FullName); }); // Local files no longer present globally
                    var dirTplLocalList = new List<string>();
                    dirTplLocal.GetDirectories().ForEach(d => { if (!Directory.Exists(Path.Combine(dirTplGlobal.FullName, d.Name))) dirTplLocalList.Add(d.FullName); }); // Local folders no longer present globally
                    fileTplLocalList.ForEach(f => { File.Delete(f); }); // Remove local files
                    dirTplLocalList.ForEach(d => { Directory.Delete(d, true); }); // Remove local folders
                    // Each subfolder call has its own try, so a failure in one subfolder does not
                    // stop its siblings; a failure at this level skips all recursion below it.
                    dirTplGlobal.GetDirectories().ForEach(d => CopyTemplatesLocal(d.FullName));
                }
            }
            catch (Exception ex)
            {
            }

        }

    }

}
