/*
 * Sets up the shared configuration at startup, working against the shared config path
 * `OIConfigPath` and the local paths kept in `Common`. It can create a watcher on the folder that
 * holds the shared config, limited to top-level `*.xml` files. It reads the mailing types, special
 * features and three captions from the current user's registry into `Common`, and falls back to
 * built-in lists when the registry yields none. It copies the shared config XML files, public
 * views and missing report layouts into the local working folders. It also renames the copied
 * shared config to the local config name.
 */
using System;
using System.Collections.Generic;
using System.IO;
using Microsoft.Win32;
using PGK.Extensions;

namespace Elledex.Core
{
    public partial class Initializations
    {
        /// <summary>
        /// Creates the watcher at most once, because `fswConfig` must still be null. It needs a
        /// non-empty config path whose file exists. It watches the directory of that file rather
        /// than the file itself, so a change to any top-level XML file there is seen, and setting
        /// `EnableRaisingEvents` last starts the watching.
        /// </summary>
        private void InitFSWConfig()
        {
            try
            {
                if (fswConfig == null && OIConfigPath.IsNotEmpty() && File.Exists(OIConfigPath))
                {
                    fswConfig = new FileSystemWatcher();
                    fswConfig.Path = Path.GetDirectoryName(OIConfigPath);
                    fswConfig.Filter = "*.xml";
                    fswConfig.IncludeSubdirectories = false;
                    fswConfig.EnableRaisingEvents = true;
                }
            }
            catch (Exception ex)
            {
                // The bare `throw` passes any failure, such as an unusable directory, to the
                // caller with its original stack trace.
                throw;
            }
        }

        /// <summary>
        /// Each registry value is read inside its own try, so a missing or unreadable value only
        /// leaves its own list or caption untouched. The other values are still read.
        /// </summary>
        private void ReadMailingTypesAndSpecialFeature()
        {
            try
            {
                List<string> mailingTypes = new List<string>();
                List<string> specialFeature = new List<string>();
                //read(calc) mailingtypes
                try
                {
                    // `OpenSubKey` returns null when the key is absent, which is why every block
                    // below checks `MyReg` before reading.
                    using (RegistryKey MyReg = My.MyProject.Computer.Registry.CurrentUser.OpenSubKey("Software\\Outlook Elledex"))
                    {
                        try
                        {
                            if (MyReg != null && MyReg.GetValue("MailingTypes") != null)
                            {
                                try
                                {
                                    // The value is split on semicolons, each part is trimmed, and
                                    // blank parts are dropped. For example, " Fax; ;Paket " gives
                                    // the two entries "Fax" and "Paket".
                                    foreach (var t in MyReg.GetValue("MailingTypes").ToString().Split(';'))
                                    {
                                        try
                                        {
                                            var trimmed = t.Trim();
                                            if (!String.IsNullOrWhiteSpace(trimmed))
                                                mailingTypes.Add(trimmed);
                                        }
                                        catch (Exception ex)
                                        {
                                        }
                                    }
                                }
                                catch (Exception ex)
                                {
                                }
                            }
                        }
                        catch (Exception ex)
                        {
                        }

                        try
                        {
                            if (MyReg != null && MyReg.GetValue("SpecialFeatures") != null)
                            {
                                try
                                {
                                    // Parsed the same way as the mailing types: split on
                                    // semicolons, trimmed, and blanks skipped.
                                    foreach (var t in MyReg.GetValue("SpecialFeatures").ToString().Split(';'))
                                    {
                                        try
                                        {
                                            var trimmed = t.Trim();
                                            if (!String.IsNullOrWhiteSpace(trimmed))
                                                specialFeature.Add(trimmed);
                                        }
                                        catch (Exception ex)
                                        {
                                        }
                                    }
                                }
                                catch (Exception ex)
                                {
                                }
                            }
                        }
                        catch (Exception ex)
                        {
                        }
                        try
                        {
                            if (MyReg != null && MyReg.GetValue("SpecialFeaturesCaption") != null)
                            {
                                // A caption is only assigned when its value exists, so otherwise
                                // `Common` keeps whatever caption it already held.
                                Common.SpecialFeaturesCaption =
                                    MyReg.GetValue("SpecialFeaturesCaption").ToString();
                            }
                        }
                        catch (Exception ex)
                        {
                        }
                        try
                        {
                            if (MyReg != null && MyReg.GetValue("MailingTypesCaption") != null)
                            {
                                Common.MailingTypesCaption =
                                    MyReg.GetValue("MailingTypesCaption").ToString();
                            }
                        }
                        catch (Exception)
                        {
                        }
                        try
                        {
                            if (MyReg != null && MyReg.GetValue("DataContentCaption") != null)
                            {
                                Common.DataContentCaption =
                                    MyReg.GetValue("DataContentCaption").ToString();
                            }
                        }
                        catch (Exception)
                        {
                        }
                    }
                }
                catch (Exception ex)
                {

                }

                // The defaults apply when the key or value is missing or holds only blanks or
                // separators. A registry list with even one real entry replaces all six defaults.
                if (mailingTypes.Count == 0)
                {
                    mailingTypes.Add("Fax");
                    mailingTypes.Add("Brief groß");
                    mailingTypes.Add("Brief groß L");
                    mailingTypes.Add("Brief klein");
                    mailingTypes.Add("Brief klein L");
                    mailingTypes.Add("Paket");
                }

                // Like the mailing types, these two default features are used only when the
                // registry gave no non-blank entry.
                if (specialFeature.Count == 0)
                {
                    specialFeature.Add("per Nachnahme");
                    specialFeature.Add("per Einschreiben");

                }

                // The arrays in `Common` are replaced as a whole on every call, not merged with
                // earlier contents.
                Common.SpecialFeatures = specialFeature.ToArray();
                Common.MailingTypes = mailingTypes.ToArray();

            }
            catch (Exception ex)
            {
                throw;
            }
        }

        /// <summary>
        /// Copies the shared config folder into the local working folder. Errors inside are shown
        /// to the user and swallowed, so startup goes on.
        /// </summary>
        private void CopyOIConfig()
        {
            try
            {
                // `isNew` stays true unless the shared folder holds a file whose lowercased name
                // contains "userproperties.xml". In that case a stale local copy is deleted
                // further down.
                bool isNew = true;
                try
                {
                    DirectoryInfo configDir = new DirectoryInfo(Path.GetDirectoryName(OIConfigPath));
                    bool configDirExists = configDir.Exists;
                    // On the three listed machine names only, a missing folder gets a second
                    // chance: an Explorer window is opened and closed on the path. `Refresh` is
                    // needed because `DirectoryInfo.Exists` keeps its first answer cached.
                    if (!configDirExists && My.MyProject.Computer.Name.EqualsAny("DEVBOX-A", "DEVBOX-B", "DEVBOX-A-VM"))
                    {
                        Common.OpenAndCloseExplorerWindow(configDir.FullName);
                        configDir.Refresh();
                        configDirExists = configDir.Exists;
                    }
                    if (configDirExists)
                    {
                        foreach (var fi in configDir.GetFiles("*.xml"))
                        {
                            string localPath = Path.Combine(Common.LocalWorkingPath, fi.Name);
                            CopyFile(fi.FullName, localPath);
                            // The name test ignores case, so "UserProperties.XML" in the shared
                            // folder also counts as present.
                            if (isNew && fi.Name.ToLower().Contains("userproperties.xml")) isNew = false;
                        }
                        // The public views (the dashboards the administrator designs) come along
                        // into the local Views folder, from which the dashboards are loaded.
                        var publicViews = new DirectoryInfo(Path.Combine(configDir.FullName, "Views"));
                        // The views go into the `Views` subfolder of the local working path, which
                        // must already be usable as a target for `CopyFile`.
                        if (publicViews.Exists)
                            foreach (var fi in publicViews.GetFiles("*.xml"))
                                CopyFile(fi.FullName, Path.Combine(Common.LocalWorkingPath, "Views", fi.Name));
                        // The status mail layouts are read from the local Reports folder: one that the user
                        // has not got yet comes from the public Reports (a layout the user designed stays).
                        var publicReports = new DirectoryInfo(Path.Combine(configDir.FullName, "Reports"));
                        // `CopyTo` is called without overwrite and only for layouts missing
                        // locally, so a local `.repx` with the same name is never replaced.
                        if (publicReports.Exists)
                            foreach (var fi in publicReports.GetFiles("*.repx"))
                                if (!File.Exists(Path.Combine(Common.LocalReportsPath, fi.Name)))
                                    fi.CopyTo(Path.Combine(Common.LocalReportsPath, fi.Name));
                        //Rename to local config
                        var localConfigFileName = Path.GetFileName(Common.LocalConfigPath);
                        var oiConfFileName = Path.GetFileName(OIConfigPath);
                        // Case is ignored when comparing. If the shared config is "Shared.xml" and
                        // the local config is "Local.xml", the old local file is deleted first so
                        // that the copied "Shared.xml" in the working folder can be renamed to the
                        // local config path.
                        if (!localConfigFileName.ToLower().Equals(oiConfFileName.ToLower()))
                        {
                            if (File.Exists(Common.LocalConfigPath))
                                File.Delete(Common.LocalConfigPath);
                            FileInfoExtensions.Rename(new FileInfo(Path.Combine(Common.LocalWorkingPath,
                                Path.GetFileName(OIConfigPath))), Common.LocalConfigPath);
                        }

                        try
                        {
                            if (isNew)
                            {
                                // This runs only when the shared folder had no user properties
                                // file. The local one is then removed, and a failure here is
                                // ignored so it cannot stop the rest.
                                if (File.Exists(Path.Combine(Common.LocalWorkingPath, "UserProperties.xml")))
                                    File.Delete(Path.Combine(Common.LocalWorkingPath, "UserProperties.xml"));
                            }
                        }
                        catch (Exception ex)
                        {
                        }
                    }
                }
                catch (Exception ex)
                {
                    // A missing directory, a failed copy or a failed rename ends the copying at
                    // that point. Files copied before it stay in place.
                    Common.ShowError(ex);
                }
            }
            catch (Exception ex)
            {
                // Only an exception escaping the error display above reaches this rethrow.
                throw;
            }
        }
    }
}
