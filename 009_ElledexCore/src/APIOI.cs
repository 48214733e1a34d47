/*
 * Initializes the external document API, opens its configuration tool and keeps its process
 * running. InitAPI clears the temp folder, checks the licence and looks for a settings key in the
 * registry. If none is found it falls back to the MSGraph executable. It then checks the
 * executable version, prepares the transfer folders and config copy, and sets IsInitalized. Last,
 * it sends a dummy mail item through MoveToAPI as a test. Any failure on the way sets
 * inCompleteConfig. OpenConfig and CheckIfAPIIsRunning only act once IsInitalized is true and both
 * use startupPathAPI.
 */
using Elledex.Core.Items;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Microsoft.Win32;
using PGK.Extensions;
using System;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Windows.Forms;

namespace Elledex.Core {

    public static partial class APIOI
    {
        public static void InitAPI(bool configInit = false)
        {
            try
            {
                try
                {
                    // Errors while deleting stale temp files are ignored so a locked file cannot
                    // block initialization; SetProjectError followed by ClearProjectError just
                    // swallows the exception here and below.
                    if (Directory.Exists(tmpFolderPath))
                        Directory.Delete(tmpFolderPath, true);
                }
                catch (Exception ex)
                {
                    ProjectData.SetProjectError(ex);
                    ProjectData.ClearProjectError();
                }
                // Both arguments are evaluated before the call, so GetLicenceInfo runs even when
                // Common.LicInfo is already set. A missing API module licence throws into the
                // outer catch, which marks the configuration incomplete.
                if (!MiscellaneousExtension.IfNull(Common.LicInfo, LicenceInfo.GetLicenceInfo()).ModulAPI)
                {
                    throw new Exception("API - Keine Lizenz.");
                }

                // A view counts only if the key exists and has this subkey; a null key from
                // OpenSubKey yields false rather than throwing.
                var validKey = new Func<RegistryKey, bool>(x => x is object && x.GetSubKeyNames().Contains("FunktionskennzeichenErsetzenInBetrefftext"));
                // Checked in order: current user 32-bit, current user 64-bit, local machine
                // 32-bit, local machine 64-bit. Each later view is read only while no key was found.
                var currentUserKey32 = Microsoft.Win32.RegistryKey.OpenBaseKey(RegistryHive.CurrentUser, RegistryView.Registry32).OpenSubKey("Software" + "\\" + "Outlook Elledex");
                bool settingsKeyFound;

                try
                {
                    // Unlike the 64-bit lookups, an exception in this lookup or the open above it
                    // is not caught locally and ends initialization through the outer catch.
                    settingsKeyFound = validKey(currentUserKey32);
                }
                finally
                {
                    currentUserKey32?.Dispose();
                }

                try
                {
                    // A failure in the 64-bit lookup is swallowed and leaves settingsKeyFound
                    // false, so the local machine views are still tried.
                    if (!settingsKeyFound)
                    {
                        var currentUserKey64 = Microsoft.Win32.RegistryKey.OpenBaseKey(RegistryHive.CurrentUser, RegistryView.Registry64).OpenSubKey("Software" + "\\" + "Outlook Elledex");
                        try
                        {
                            settingsKeyFound = validKey(currentUserKey64);
                        }
                        finally
                        {
                            currentUserKey64?.Dispose();
                        }
                    }
                }
                catch (Exception ex)
                {
                    ProjectData.SetProjectError(ex);
                    ProjectData.ClearProjectError();
                }

                if (!settingsKeyFound)
                {
                    var localMachineKey32 = Microsoft.Win32.RegistryKey.OpenBaseKey(RegistryHive.LocalMachine, RegistryView.Registry32).OpenSubKey("Software" + "\\" + "Outlook Elledex");
                    try
                    {
                        settingsKeyFound = validKey(localMachineKey32);
                    }
                    finally
                    {
                        localMachineKey32?.Dispose();
                    }
                }

                if (!settingsKeyFound)
                {
                    try
                    {
                        var localMachineKey64 = Microsoft.Win32.RegistryKey.OpenBaseKey(RegistryHive.LocalMachine, RegistryView.Registry64).OpenSubKey("Software" + "\\" + "Outlook Elledex");
                        try
                        {
                            settingsKeyFound = validKey(localMachineKey64);
                        }
                        finally
                        {
                            localMachineKey64?.Dispose();
                        }
                    }
                    catch (Exception ex)
                    {
                        ProjectData.SetProjectError(ex);
                        ProjectData.ClearProjectError();
                    }
                }

                // With no settings key in any view, the MSGraph executable next to the application
                // is used. It needs a global or local config file, or configInit set by the
                // caller. When a key was found this block is skipped, and startupPathAPI and
                // ApiType keep the values they already hold.
                if (!settingsKeyFound)
                {

                    var startupPathAPIMSGraph = Path.Combine(Application.StartupPath, "Elledex.API.MSGraph.exe");
                    ApiType = APIOI.ApiKind.MSGraph;
                    if (File.Exists(startupPathAPIMSGraph))
                    {
                        if (File.Exists(APIConfigPathGlobal) || File.Exists(APIConfigPathLocal) || configInit)
                        {
                            APIOI.startupPathAPI = startupPathAPIMSGraph;
                            FunctionModeKey = "BS";
                        }
                        else
                        {
                            // ApiType is reset from MSGraph to API before throwing, so a failed
                            // fallback does not leave MSGraph selected.
                            ApiType = APIOI.ApiKind.API;
                            throw new Exception("Unvollständige konfiguration (2).");
                        }
                    }
                    else
                    {
                        ApiType = APIOI.ApiKind.API;
                        throw new Exception("Unvollständige konfiguration (2).");
                    }
                }

                try
                {
                    var fVersion = FileVersionInfo.GetVersionInfo(startupPathAPI).FileVersion;
                    if (ApiType == APIOI.ApiKind.eAkte && fVersion.StartsWith("1.0") || ApiType == APIOI.ApiKind.windream && (fVersion.StartsWith("1.1") || fVersion.StartsWith("1.0")))
                    {
                        ControlExtension.ShowMsgBox("Sie nutzen eine veraltete Version der {1}-API.{0}{0}Bitte aktualiseren Sie diese umgehend!".FormatWith("\r\n", ApiType.ToString()));
                        throw new Exception("Unvollständige konfiguration (3).");
                    }
                }
                catch (Exception ex)
                {
                    ProjectData.SetProjectError(ex);
                    MiscellaneousExtension.Save(ex);
                    ProjectData.ClearProjectError();
                }

                Directory.CreateDirectory(TransFolderPathAPI);
                Directory.CreateDirectory(TransFolderPathAPIResponse);
                // A leftover request file from an earlier run is deleted so it cannot be picked up
                // as a new request.
                string filename = Path.Combine(TransFolderPathAPI, "API.xml");
                if (File.Exists(filename))
                    File.Delete(filename);

                try
                {
                    Directory.CreateDirectory(Path.GetDirectoryName(APIConfigPathLocal));
                    // The global config overwrites the local copy each time; if the global file is
                    // missing, the error is only logged in debug mode.
                    File.Copy(APIConfigPathGlobal, APIConfigPathLocal, true);
                }
                catch (Exception ex)
                {
                    ProjectData.SetProjectError(ex);
                    MiscellaneousExtension.SaveIfDebugmodus(ex);
                    ProjectData.ClearProjectError();
                }
                // Set before the username file and test call, so OpenConfig and
                // CheckIfAPIIsRunning work even if the test below fails; IsInitalized and
                // inCompleteConfig can then both be true.
                IsInitalized = true;

                try
                {
                    if (ApiType == APIOI.ApiKind.MSGraph)
                    {
                        // For MSGraph, the current user name is written to a fixed file in the
                        // temp folder, replacing any earlier content.
                        var cachePath = Path.Combine(Path.GetTempPath(), "ShPointApi");
                        Directory.CreateDirectory(cachePath);
                        File.WriteAllText(Path.Combine(cachePath, "APIUsername"), Common.Benutzer);
                    }
                }
                catch (Exception ex)
                {
                    ProjectData.SetProjectError(ex);
                    MiscellaneousExtension.SaveIfDebugmodus(ex);
                    ProjectData.ClearProjectError();
                }

                var testItem = new ActivityItem();
                var userPropertyDataTable = new dsUserProperties.UserPropertyDataTable();
                testItem.UserProperties = userPropertyDataTable;
                var testItemProperties = testItem.UserProperties;
                // C# cannot pass a property by ref, so the table is copied to a local, loaded from
                // file, and assigned back.
                UserPropertiesExtension.LoadFromFile(ref testItemProperties);
                testItem.UserProperties = testItemProperties;
                var fileNameOptions = new Documents.FileNameOptions();
                string boundText = "";
                string permission = "";
                bool useModelProperties = false;
                bool buildFileName = true;
                var activityEntry = new ActivityEntry();
                activityEntry.Type = ActivityEntry.ActivityEntryType.Mail;
                activityEntry.Mail = new MailItem();
                int otdVersion = 0;
                // The test request uses an empty mail entry, empty texts and version 0, so the
                // whole MoveToAPI path is exercised once during initialization.
                MoveToAPI(testItem, fileNameOptions, boundText, permission, null, useModelProperties, buildFileName, activityEntry, false, otdVersion, false);
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                MiscellaneousExtension.SaveIfDebugmodus(ex);
                // Any failure reaching here marks the configuration incomplete; the exception is
                // logged only in debug mode.
                inCompleteConfig = true;
                ProjectData.ClearProjectError();
            }
        }

        public static void OpenConfig()
        {
            if (IsInitalized)
            {
                try
                {
                    // The matcher tool must sit in the same directory as the API executable; if it
                    // is absent, nothing happens. Launch errors are shown to the user.
                    var cfp = Path.Combine(new FileInfo(startupPathAPI).Directory.FullName, "Elledex.API.Matcher.exe");
                    if (File.Exists(cfp))
                    {
                        Process.Start(cfp);
                    }
                }
                catch (Exception ex)
                {
                    ProjectData.SetProjectError(ex);
                    MiscellaneousExtension.Show(ex);
                    ProjectData.ClearProjectError();
                }
            }
        }

        private static void CheckIfAPIIsRunning()
        {
            if (IsInitalized)
            {
                try
                {
                    var fileInfo = new FileInfo(startupPathAPI);
                    // The process name is the file name without its last extension, for example
                    // "Elledex.API.MSGraph.exe" gives "Elledex.API.MSGraph". A name without a dot
                    // makes Substring throw, which the catch swallows.
                    var processesByName = System.Diagnostics.Process.GetProcessesByName(fileInfo.Name.Substring(0, fileInfo.Name.LastIndexOf(".")));
                    bool isAlreadyrunning = false;
                    for (int i = 0; i < processesByName.Length; i = checked(i + 1))
                    {
                        // Only instances in the caller's own Windows session count, so an instance
                        // run by another logged-on user does not stop a new start.
                        if (processesByName[i].SessionId == System.Diagnostics.Process.GetCurrentProcess().SessionId)
                        {
                            isAlreadyrunning = true;
                            break;
                        }
                    }
                    if (!isAlreadyrunning)
                    {
                        System.Diagnostics.Process.Start(startupPathAPI);
                    }
                }
                catch (Exception ex)
                {
                    ProjectData.SetProjectError(ex);
                    ProjectData.ClearProjectError();
                }
            }
        }
    }
}
