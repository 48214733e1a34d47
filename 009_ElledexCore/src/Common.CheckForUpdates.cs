/*
 * Decides whether to run the external updater and, if so, copies it from the application directory
 * into LocalWorkingPath and starts it with the application's startup path as its argument. A
 * forced call always runs it. Otherwise the AutoUpdate registry value decides, and the
 * configuration plus the time since the last recorded check decide when that value gives no
 * answer. CheckIfTimeForAutoUpdate also restarts UpdateTimer on every call. A separate method
 * leaves an empty marker file whose name carries the version, store type, user and machine.
 */
using System;
using System.IO;
using System.Windows.Forms;
using System.Linq;
using DevExpress.XtraEditors;
using Microsoft.Win32;
using Microsoft.VisualBasic.CompilerServices;

namespace Elledex.Core
{
    /// <summary>
    /// The main class with all common function for Outlook Elledex
    /// </summary>
    public static partial class Common
    {
        /// <summary>
        /// Checks for Updates.
        /// </summary>       
        public static void CheckForUpdates(bool force)
        {
            bool doUpdate = force;

            // Decision order: a registry value convertible to true means update, the literal
            // string "false" means no update, and anything else (missing key, missing value, other
            // text) defers to the configuration and the interval check.
            if (!doUpdate) // check if autoupdate
            {
                try
                {
                    using (RegistryKey AppsKey = My.MyProject.Computer.Registry.CurrentUser.OpenSubKey(@"Software\Outlook Elledex"))
                    {
                        // When the value is missing, GetValue returns the default false, so the
                        // first branch fails and the null-conditional chain in the second yields
                        // null, which is not "false", so control reaches the configuration
                        // fallback.
                        if (AppsKey != null && Conversions.ToBoolean(AppsKey.GetValue("AutoUpdate", false)))
                            doUpdate = true;
                        else if (AppsKey?.GetValue("AutoUpdate")?.ToString().ToLower() == "false")
                            doUpdate = false;
                        else
                            doUpdate = (OIConfig != null && (OIConfig.EnableAutoUpdate || BenutzerAbs.AdminModus)) && CheckIfTimeForAutoUpdate(OIConfig.IntervallAutoUpdate);
                    }
                }
                catch (Exception ex)
                {
                    // Error Prüfe nur nach config einraungen

                    doUpdate = (OIConfig != null && (OIConfig.EnableAutoUpdate || BenutzerAbs.AdminModus)) && CheckIfTimeForAutoUpdate(OIConfig.IntervallAutoUpdate);
                }
            }

            if (doUpdate)
            {
                try
                {
                    string updaterExe = Path.Combine(LocalWorkingPath, "Elledex.Updater.exe");

                    try
                    {
                        // Copy errors are swallowed, so Process.Start below may still launch an
                        // earlier copy left in LocalWorkingPath; if none exists, the outer catch
                        // records the failure.
                        File.Copy(Path.Combine(My.MyProject.Application.Info.DirectoryPath, "Elledex.Updater.exe"), updaterExe, true);
                        // Its settings (the update server's URLs) go along, so the copy reads the same ones.
                        File.Copy(Path.Combine(My.MyProject.Application.Info.DirectoryPath, "Elledex.Updater.exe.config"), updaterExe + ".config", true);
                    }
                    catch (Exception ex)
                    {
                        // ignore error
                    }

                    // Save CriticalAutoupdate Days to Update.exe can be check it
                    if (OIConfig.DaysBeforCriticalAutoupdate > -1)
                    {
                        try
                        {
                            // Written only for values of zero or more, so a configured -1 leaves
                            // any previously stored value in place.
                            My.MyProject.Computer.Registry.CurrentUser.CreateSubKey(@"Software\Pelnenix Software\Outlook Elledex", RegistryKeyPermissionCheck.ReadWriteSubTree).SetValue("DaysBeforCriticalAutoupdate", OIConfig.DaysBeforCriticalAutoupdate);
                        }
                        catch (Exception ex)
                        { }
                    }

                    // If is ApplicationStartUpdate di not forwad silent param
                    // start Elledex.Updater.exe
                    if (force)
                        System.Diagnostics.Process.Start(updaterExe, System.Windows.Forms.Application.StartupPath.Replace(" ", @"_"));
                    else
                        System.Diagnostics.Process.Start(updaterExe, System.Windows.Forms.Application.StartupPath.Replace(" ", @"_") + @" \silent");

                    // After a forced update the timer is restarted only when automatic updates are
                    // enabled or the user is in admin mode.
                    if (force && OIConfig != null && (OIConfig.EnableAutoUpdate || BenutzerAbs.AdminModus))
                    {
                        UpdateTimer.Stop();
                        UpdateTimer.Start();
                    }
                }
                catch (Exception ex)
                {
                    ex.Save("");
                }
            }
        }



        /// <summary>
        /// Test if the time is writen time in the Registry 
        /// </summary>
        /// <param name="updateintervall">Updateintervall</param>
        private static bool CheckIfTimeForAutoUpdate(Configuration.Config.AutoUpdateIntervall updateintervall)
        {
            try
            {
                UpdateTimer.Stop();
                UpdateTimer.Start();

                TimeSpan timeSpan;

                // Any interval value other than the three listed returns true right away, so the
                // update is always due.
                switch (updateintervall)
                {
                    case Configuration.Config.AutoUpdateIntervall.Täglich:
                        {
                            timeSpan = new TimeSpan(1, 0, 0, 0);
                            break;
                        }
                    case Configuration.Config.AutoUpdateIntervall.Wöchentlich:
                        {
                            timeSpan = new TimeSpan(7, 0, 0, 0);
                            break;
                        }
                    case Configuration.Config.AutoUpdateIntervall.Monatlich:
                        {
                            timeSpan = new TimeSpan(30, 0, 0, 0);
                            break;
                        }

                    default:
                        {
                            return true;
                        }
                }

                // Due when the last check is earlier than now minus the interval; for example,
                // with Wöchentlich and a last check 8 days ago, now minus 7 days is one day after
                // it, so the result is true, while a check 6 days ago gives false.
                if (DateTime.Compare(DateTime.Now - timeSpan, GetLastUpdateCheck()) > 0)
                    return true;
            }
            catch (Exception ex)
            {
                ex.Save("");
            }

            // Also reached when an exception occurs, so a failure counts as not due.
            return false;
        }

        /// <summary>
        /// Read from Reistry Last checktime - return Date.Now - 31 Days if not exists
        /// </summary>
        private static DateTime GetLastUpdateCheck()
        {
            // The 31-day default is longer than the longest interval (30 days), so with no stored
            // check time every interval counts as elapsed.
            DateTime returnValue = DateTime.Now - new TimeSpan(31, 0, 0, 0);

            try
            {
                // This key path differs from the one CheckForUpdates reads AutoUpdate from.
                var AppsKey = My.MyProject.Computer.Registry.CurrentUser.OpenSubKey(@"Software\Pelnenix Software\Outlook Elledex");

                if (AppsKey.IsNotNull())
                    returnValue = Conversions.ToDate(AppsKey.GetValue("LastUpdateCheck"));
            }
            catch (Exception ex)
            {

            }

            return returnValue;
        }


        /// <summary>
        /// Write the Elledex Version / UserName / SQLVersion in a File on Server
        /// </summary>
        public static void WriteCurrentVersionLog()
        {
            try
            {
                string startupLogdir = Path.Combine(OIConfig.Documents.RootPath, @".ElledexLog-Startprotokoll");

                string userName = _Benutzer.IfEmptyOrWhiteSpace(Environment.UserName);

                string sqlStoreTyp = Enum.GetName(typeof(Indexer.StoreKind), Indexer.GetSQLStoreTyp);

                // The file is left empty; all the logged information is in its name, one file per
                // version, store type, user and machine combination.
                string filepath = Path.Combine(startupLogdir, $"V{OIVersion}-{sqlStoreTyp}-{Documents.RemoveInvalidFileNameChars(userName)}-{Documents.RemoveInvalidFileNameChars(Environment.MachineName)}");

                // if offline then outsourced in tmp 
                if (IsDocFolderOffline && APIOI.IsSharepointOnlineModus)
                {
                    string tempFile = Path.GetTempFileName();
                    File.Create(tempFile).Close();
                    APIOI.MoveToAPI(null, null, tempFile, filepath, null, false, false, null, true, 10, false);
                }
                else
                {
                    // Write Versionfile 
                    Directory.CreateDirectory(startupLogdir);
                    // Close releases the handle right away so the file is not held open.
                    File.Create(filepath).Close();
                }
            }
            catch (Exception ex)
            {
                // Errors are only recorded, so a failed log write never interrupts the caller.
                ex.Save("");
            }
        }

    }
}
