/*
 * Loads the local config file into the shared Common.OIConfig and handles config file watcher
 * events, delaying their work by 3000 ms. A Tuesday-only helper deletes a given file when not
 * offline. Errors are reported through Common rather than thrown.
 */
using System;
using System.IO;
using System.Threading.Tasks;
using Elledex.Core.Configuration;
using Microsoft.VisualBasic;
using PostSharp.Patterns.Diagnostics;

namespace Elledex.Core
{
    public partial class Initializations
    {
        [Log]
        private static void DeleteFileAtTuesday(string path)
        {
            try
            {
                // In offline mode the method returns before the day check, so nothing is deleted.
                if (Common.IsOffline) return;
                var now = DateAndTime.Now;
                // All three conditions must hold: called on a Wednesday with an existing file, the
                // file stays.
                if (now.DayOfWeek == DayOfWeek.Tuesday && path.IsNotEmpty() && File.Exists(path)) File.Delete(path);
            }
            catch (Exception ex)
            {
                ex.Save();
            }
        }

        [Log]
        public static Config LoadOIConfig()
        {
            try
            {
                // If the file is missing this throws, so Load is skipped and the error path runs.
                File.SetAttributes(Common.LocalConfigPath, FileAttributes.Normal);
                Common.OIConfig = Config.Load(Common.LocalConfigPath);
                // ConfigPath is set only when Load returned a non-null config.
                if (Common.OIConfig.IsNotNull())
                    Common.OIConfig.ConfigPath = GetOIConfigPathFromRegisty();
            }
            catch (Exception ex)
            {
                Common.ShowError("Es gab ein Problem beim Laden der 'Outlook Elledex Config.xml'!{0}{0}{1}".FormatWith(Environment.NewLine, ex.Message), ex);
            }

            // After a failure this returns whatever Common.OIConfig held before, possibly null.
            return Common.OIConfig;
        }

        [Log]
        private void fswConfig_Changed(object sender, FileSystemEventArgs e)
        {
            try
            {
                // While a delayed task is pending, further Changed events return here, so a burst
                // of changes starts only one task.
                if (isChanging) return;
                isChanging = true;
                Task.Factory.StartNewDelayed(3000, () =>
                {
                    try
                    {
                        //Es können keine ComObjekte aufgerufen werden, da dieser Trigger nicht im Main IUThread läuft!!!!!!! :-(
                    }
                    catch (Exception ex)
                    {
                        Common.ShowError(ex, true);
                    }
                    finally
                    {
                        // Resetting in finally lets later events through even if the task body
                        // throws.
                        isChanging = false;
                    }
                }).IgnoreExceptions();
            }
            catch (Exception ex)
            {
                Common.ShowError(ex, true);
            }
        }

        [Log]
        private void fswConfig_Created(object sender, FileSystemEventArgs e)
        {
            try
            {
                // Created events for any name containing MasterData.xml are ignored before a task
                // is started.
                if (e.Name.Contains("MasterData.xml"))
                    return;

                Task.Factory.StartNewDelayed(3000, () =>
                {
                }).IgnoreExceptions();
            }
            catch (Exception ex)
            {
                Common.ShowError(ex, true);
            }
        }
    }
}
