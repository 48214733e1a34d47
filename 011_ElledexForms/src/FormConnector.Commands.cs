/*
 * Exposes user commands through the connector interface. Most methods pass their arguments
 * unchanged to other methods of the class. Two methods start executables found in the directory of
 * the assembly that holds FormConnector. One method builds a configuration form, and another shuts
 * down the shared _app. Failures while launching are shown to the user rather than thrown to the
 * caller.
 */
using PGK.Extensions;
#pragma warning disable CS0108 // Das Element blendet den geerbten Member verborgen. Fehlendes Überschreibungsmodifizierer.
#pragma warning disable CA1416
#pragma warning disable CA1422

using Elledex.Contracts;
using Elledex.Core;
using System;
using System.Diagnostics;
using System.IO;
using System.Reflection;
using System.Windows.Forms;

namespace Elledex.Forms
{
    public sealed partial class FormConnector : MarshalByRefObject, IFormConnector
    {
        public void CreateSupportMail()
        {
            Common.CreateSupportMail();
        }

        public void ShowConfig()
        {
            try
            {
                // configExists stays false if the registry path lookup or File.Exists throws, so a
                // failed lookup counts as a missing config file.
                var configExists = false;
                try
                {
                    configExists = File.Exists(Initializations.GetOIConfigPathFromRegisty());
                }
                catch (Exception ex)
                {
                    ex.SaveIfDebugmodus("");
                }

                // The launch is blocked only when all three conditions hold: no config file, an
                // offline document folder, and an API kind other than Local. With a Local API the
                // program starts even when offline.
                if (!configExists && Common.IsDocFolderOffline && APIOI.APITyp != APIOI.ApiKind.Local)
                {
                    // FormatWith fills each {0} with CRLF, which puts blank lines between the
                    // sentences.
                    ControlExtension.ShowMsgBox("Diese Funktion steht im Offlinemodus nicht zur Verfügung.{0}{0}Bitte wechseln Sie in den Onlinemodus um diese Operation auszuführen!".FormatWith("\r\n"));
                    return;
                }

                // The path is resolved against the assembly's directory, not the current working
                // directory.
                Process.Start(Path.Combine(Path.GetDirectoryName(typeof(FormConnector).Assembly.Location), "Outlook AlroNex.exe"));
            }
            catch (Exception ex)
            {
                ex.Show();
            }
        }

        public void StartPcvisit()
        {
            try
            {
                var path = Path.GetDirectoryName(typeof(FormConnector).Assembly.Location);
                // The copy goes to the temp folder and overwrites any earlier copy there.
                var temppath = Path.Combine(Path.GetTempPath(), "pcvisit.exe");
                var pcvisitpath = Path.Combine(path, "pcvisit.exe");

                try
                {
                    System.IO.File.Copy(pcvisitpath, temppath, true);
                    // This line runs only after a successful copy. If the copy fails, the empty
                    // catch leaves pcvisitpath pointing at the original in the assembly folder,
                    // which is then started instead.
                    pcvisitpath = temppath;
                }
                catch (Exception) // handle all exceptions!
                {
                }

                Process.Start(pcvisitpath);
            }
            catch (Exception ex) // handle all exceptions!
            {
                ex.Show();
            }
        }

        public void CreateHourReport(string entryid)
        {
            ShowTimesheetReport(entryid);
        }

        public void SetJournalToActivity(string entryID, string companyName)
        {
            SaveJournalToActivity(entryID, companyName);
        }

        public void SetAppointmentToActivity(string entryID, string companyName)
        {
            SetAppointmentToActivityOrShowError(entryID, companyName);
        }

        public void AddMailsToActivity(System.Collections.Generic.ICollection<string> emailEntryIDs, bool createNewActivity, bool showActivity = true)
        {
            ShowActivitiesForEntries(emailEntryIDs, createNewActivity, showActivity);
        }

        public void AddEntryToActivity(object entry, bool createNewActivity, bool showActivity = true, object tmpcontact = null, string oiTaskID = null, bool fileMove = false, string firmaAP = null)
        {
            ShowActivityAddEntry(entry, createNewActivity, showActivity, tmpcontact, oiTaskID, fileMove, firmaAP);
        }

        /// <summary>
        /// This is static and needs no connector instance. Each call returns a new form, which the
        /// caller must show and dispose.
        /// </summary>
        public static Form CreateForm()
        {

            return new UserConfigForm();
        }

        public void ApplicationShutdown()
        {
            _app.ShutDown();
        }

        public void SetElledexItemPropertyValue(string elledexID, string name, object value, string exitCodeFile)
        {
            SetElledexProperty(elledexID, name, value, exitCodeFile);
        }

    }
}
