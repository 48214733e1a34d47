/*
 * Checks a downloaded text listing of releases for a version newer than the one recorded in the
 * local machine registry, and if one is found shows an update dialog for it. CheckForUpdates
 * drives the flow: it applies the registry switch for the alternative URLs, records the check
 * time, takes the first dot-separated part of the installed version and asks GetNewVersionString
 * for a newer release with that same first part, then tries the next first part.
 * GetNewVersionString downloads the text once into the static UpdateTXT and reuses it afterwards.
 * Settings live under one current-user registry key, read and written by small helpers that
 * swallow their own errors.
 */
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Diagnostics;
using System.IO;
using System.Management;
using System.Net;
using System.Runtime.CompilerServices;
using System.Text;
using System.Text.RegularExpressions;
using Elledex.Updater.My;

namespace Elledex.Updater
{
    public class Updater
    {

        internal const string URLUpdateSetupInt = "https://downloads.example/software/intern/OutlookElledexSetup.msi";
        internal const string URLUpdateTXTInt = "https://downloads.example/software/intern/OutlookElledexUpdate.txt";

        /// <summary>
        /// These two fields start from the application settings and are replaced by the constants
        /// above when CheckURLSinReg finds the registry switch set.
        /// </summary>
        internal static string URLUpdateTXT = MySettingsProperty.Settings.URLUpdateTXT;
        /// <summary>
        /// Used as a composite format string: when the switch is not set, CheckForUpdates fills its
        /// placeholder with the version part and stores the result back here, so later calls in the
        /// same process see the filled-in text.
        /// </summary>
        internal static object URLUpdateSetup = MySettingsProperty.Settings.URLUpdateSetup;
        internal const string OIEXEName = "Elledex.Application.exe";
        internal static string InstalledVersionEXE = $@"{MyProject.Application.Info.DirectoryPath}\{OIEXEName}";

        internal const string OIName = "Outlook Elledex";
        internal const string OIRegPath = @"Software\Pelnenix Software\" + OIName;
        /// <summary>
        /// Holds the downloaded release text once it has been fetched; GetNewVersionString only
        /// downloads again while this is null or blank.
        /// </summary>
        internal static string UpdateTXT = null;
        internal static bool CriticalVersionInstalled = false;
        internal static bool UpgradeableVersionInstalled = false;
        private static bool _interneVersion = false;
        /// <summary>
        /// Reading this property also runs CheckURLSinReg, so the flag reflects the registry switch
        /// at the time of the read; once set it is not cleared by any code here.
        /// </summary>
        internal static object InterneVersion
        {
            get
            {
                CheckURLSinReg();
                return _interneVersion;
            }
        }

        /// <summary>
        /// Not cached: each read goes back to the registry through GetCurrentVersion.
        /// </summary>
        internal static string CurentVersion
        {
            get
            {
                return GetCurrentVersion();
            }
        }




        /// <summary>
        /// Returns true only when an update dialog was shown; any exception is reported in a
        /// message box and yields false.
        /// </summary>
        public static bool CheckForUpdates(bool withOutAskingUser = false)
        {
            try
            {
                CheckURLSinReg();
                SetLastUpdateCheck();
                string curMinorVersion = "";
                if (CurentVersion != null && !string.IsNullOrWhiteSpace(CurentVersion))
                {
                    curMinorVersion = CurentVersion.Split('.')[0];
                }
                // When the text has no matching entry, GetNewVersionString returns an empty
                // string, and CheckIfIsNewerVersion then returns true because parsing fails; the
                // blank check below is what stops the update in that case.
                if (CheckIfIsNewerVersion(GetNewVersionString(curMinorVersion), CurentVersion))
                {
                    string NewVersionString = GetNewVersionString(curMinorVersion);
                    if (NewVersionString == null || string.IsNullOrWhiteSpace(NewVersionString))
                        return false;

                    if (Conversions.ToBoolean(Operators.NotObject(InterneVersion)))
                    {
                        // Late-bound string.Format(URLUpdateSetup, curMinorVersion), e.g.
                        // inserting "3" into the setup address.
                        URLUpdateSetup = RuntimeHelpers.GetObjectValue(NewLateBinding.LateGet(null, typeof(string), "Format", new[] { URLUpdateSetup, curMinorVersion }, null, null, new[] { true, true }));
                    }
                    DownloadAndInstallNewVersion(curMinorVersion, withOutAskingUser);
                    return true;
                }
                else
                {
                    int iMinorVers = Conversions.ToInteger(curMinorVersion);
                    iMinorVers += 1;
                    string NextMinorVersionString = GetNewVersionString(iMinorVers.ToString());
                    if (!string.IsNullOrWhiteSpace(NextMinorVersionString) && CheckIfIsNewerVersion(NextMinorVersionString, CurentVersion))
                    {
                        UpgradeableVersionInstalled = true;
                        if (Conversions.ToBoolean(Operators.NotObject(InterneVersion)))
                        {
                            URLUpdateSetup = RuntimeHelpers.GetObjectValue(NewLateBinding.LateGet(null, typeof(string), "Format", new[] { URLUpdateSetup, iMinorVers.ToString() }, null, null, new[] { true, false }));
                        }
                        DownloadAndInstallNewVersion(iMinorVers.ToString(), withOutAskingUser);
                        return true;
                    }
                }
            }
            catch (Exception ex)
            {
                Interaction.MsgBox(string.Format("Update fehlgeschlagen!{0}{0}{1}", Constants.vbCrLf, ex.Message), MsgBoxStyle.Critical);
            }
            return false;
        }

        /// <summary>
        /// The version text passed to the dialog includes the release date suffix; the dialog is
        /// shown modally and disposed when closed.
        /// </summary>
        internal static void DownloadAndInstallNewVersion(string minorversion, bool withOutAskingUser = false)
        {
            using (var ffrmUpdater = new frmUpdater(CurentVersion, GetNewVersionString(minorversion, true), withOutAskingUser, URLUpdateTXT, UpdateTXT))
                ffrmUpdater.ShowDialog();
        }

        /// <summary>
        /// Returns the first release in the text whose version starts with minorVersion, or the
        /// installed version when the text is blank; a release line must hold both "Version" and
        /// "Stand" on the same line because the dot in the pattern does not cross line breaks.
        /// </summary>
        internal static string GetNewVersionString(string minorVersion, bool withDate = false)
        {
            if (string.IsNullOrWhiteSpace(UpdateTXT))
                UpdateTXT = GetContentFromURLUpdateTXT();

            try
            {
                if (!string.IsNullOrWhiteSpace(UpdateTXT))
                {
                    // Example: with minorVersion "3", a line "Version 3.2.0 ... Stand: <date>"
                    // gives version "3.2.0"; the greedy ".+" makes the last "Stand" on that line
                    // the one captured.
                    var reMatches = Regex.Matches(UpdateTXT, string.Format("Version\\s+(?'version'{0}\\.[\\d\\.]+).+Stand:*\\s*(?'stand'[\\d\\.]+)", minorVersion));
                    foreach (object Match in reMatches)
                    {
                        var curVersion = NewLateBinding.LateGet(NewLateBinding.LateGet(Match, null, "Groups", new object[] { "version" }, null, null, null), null, "Value", new object[] { }, null, null, null);
                        if (Operators.ConditionalCompareObjectLess(NewLateBinding.LateGet(NewLateBinding.LateGet(curVersion, null, "Split", new object[] { '.' }, null, null, null), null, "Length", new object[] { }, null, null, null), 4, false))
                        {
                            curVersion = Operators.AddObject(curVersion, ".0");
                        }

                        if (CheckIfIsNewerVersion(curVersion.ToString(), CurentVersion))
                        {
                            try
                            {
                                var stand = Conversions.ToDate(NewLateBinding.LateGet(NewLateBinding.LateGet(Match, null, "Groups", new object[] { "stand" }, null, null, null), null, "Value", new object[] { }, null, null, null));

                                // A days setting of zero disables marking. Example: with 30
                                // configured and a release dated 45 days ago, 45 > 30 sets
                                // CriticalVersionInstalled; dates in or before 1995 are ignored.
                                if (stand.Year > 1995 && GetDaysBeforCriticalAutoupdate() > 0)
                                {
                                    if (DateAndTime.Now.Subtract(stand).Days > GetDaysBeforCriticalAutoupdate())
                                    {
                                        CriticalVersionInstalled = true;
                                    }

                                }
                            }
                            catch (Exception ex)
                            {
                            }
                            // Only the first newer release in text order is checked for age; an
                            // unparsable date is ignored.
                            break;
                        }
                    }
                    // The returned version comes from the first match in the text, not from the
                    // loop above; with no match the groups are empty, so the result is "" or "
                    // (Stand: )".
                    var Mach = Regex.Match(UpdateTXT, string.Format("Version\\s+(?'version'{0}\\.[\\d\\.]+).+Stand:*\\s*(?'stand'[\\d\\.]+)", minorVersion));
                    var Version = Mach.Groups["version"].Value;
                    var Stand = Mach.Groups["stand"].Value;
                    if (withDate)
                    {
                        return string.Format("{0} (Stand: {1})", Version, Stand);
                    }
                    else
                    {
                        return Version;
                    }
                }
            }
            catch (Exception ex)
            {
                Interaction.MsgBox(ex.Message, MsgBoxStyle.Critical);
            }
            return CurentVersion;
        }

        /// <summary>
        /// Returns an empty string on any failure, which callers treat as no release information.
        /// </summary>
        public static string GetContentFromURLUpdateTXT()
        {
            string getContentFromURLUpdateTXTRet = "";
            try
            {
                WebRequest oWebRequ = WebRequest.Create(URLUpdateTXT);
                oWebRequ.Method = "GET";
                var ProxyServer = "";
                try
                {
                    // Uses the proxy from the current user's Internet settings, if present, with
                    // the logged-on user's default network credentials.
                    ProxyServer = Conversions.ToString(MyProject.Computer.Registry.GetValue(@"HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Internet Settings", "ProxyServer", string.Empty));
                }
                catch (Exception ex)
                {
                }

                if (ProxyServer != null && !string.IsNullOrWhiteSpace(ProxyServer))
                {
                    var Proxy = new WebProxy(ProxyServer)
                    {
                        Credentials = CredentialCache.DefaultNetworkCredentials
                    };
                    oWebRequ.Proxy = Proxy;
                }

                var response = oWebRequ.GetResponse();
                // Decodes the response with the system's default ANSI code page rather than a
                // declared charset.
                var oStreamReader = new StreamReader(response.GetResponseStream(), Encoding.Default);
                getContentFromURLUpdateTXTRet = oStreamReader.ReadToEnd();
                oStreamReader.Close();
                response.Close();
            }

            catch (Exception ex)
            {
            }
            return getContentFromURLUpdateTXTRet;
        }

        /// <summary>
        /// Returns true when newVersionString is higher, when the NoVersionsCheck registry value is
        /// set, or when either string cannot be parsed, so parse errors count as newer.
        /// </summary>
        internal static bool CheckIfIsNewerVersion(string newVersionString, string oldVersionString)
        {
            try
            {
                try
                {
                    using (var RK = MyProject.Computer.Registry.CurrentUser.OpenSubKey(OIRegPath))
                    {
                        if (RK != null && Conversions.ToBoolean(RK.GetValue("NoVersionsCheck")))
                        {
                            return true;
                        }
                    }

                }
                catch (Exception ex)
                {
                }
                if (newVersionString.Split('.').Length < 4)
                {
                    newVersionString += ".0";
                }
                if (oldVersionString.Split('.').Length < 4)
                {
                    oldVersionString += ".0";
                }
                var curVersion = new Version(oldVersionString);
                if (new Version(newVersionString) <= curVersion)
                {
                    return false;
                }
                else if (Operators.CompareString(newVersionString, oldVersionString, false) == 0)
                {
                    return false;
                }
            }
            catch (Exception ex)
            {
            }
            return true;
        }

        /// <summary>
        /// When the AutoUpdateIntern registry value is true, switches both URLs to the alternative
        /// constants and sets the flag read by InterneVersion; otherwise leaves everything
        /// unchanged.
        /// </summary>
        private static void CheckURLSinReg()
        {
            try
            {
                using (var RK = MyProject.Computer.Registry.CurrentUser.OpenSubKey(OIRegPath))
                {
                    if (RK != null && Conversions.ToBoolean(RK.GetValue("AutoUpdateIntern")))
                    {
                        URLUpdateSetup = URLUpdateSetupInt;
                        URLUpdateTXT = URLUpdateTXTInt;
                        _interneVersion = true;
                    }
                }
            }
            catch (Exception ex)
            {
            }
        }

        /// <summary>
        /// Falls back to the current time when the key or value is missing or cannot be converted
        /// to a date.
        /// </summary>
        public static DateTime GetLastUpdateCheck()
        {
            DateTime getLastUpdateCheckRet = DateAndTime.Now;
            try
            {
                var RK = MyProject.Computer.Registry.CurrentUser.CreateSubKey(OIRegPath, Microsoft.Win32.RegistryKeyPermissionCheck.ReadSubTree);
                getLastUpdateCheckRet = Conversions.ToDate(RK.GetValue("LastUpdateCheck"));
            }
            catch (Exception ex)
            {
            }
            return getLastUpdateCheckRet;
        }

        public static DateTime SetLastUpdateCheck()
        {
            DateTime setLastUpdateCheckRet = default;
            try
            {
                var RK = MyProject.Computer.Registry.CurrentUser.CreateSubKey(OIRegPath, Microsoft.Win32.RegistryKeyPermissionCheck.ReadWriteSubTree);
                // Stored as culture-formatted text, which GetLastUpdateCheck converts back with
                // Conversions.ToDate.
                RK.SetValue("LastUpdateCheck", DateAndTime.Now.ToString());
            }
            catch (Exception ex)
            {
            }
            return setLastUpdateCheckRet;
        }

        /// <summary>
        /// Reads the age limit used by GetNewVersionString; 0 means no limit. The current-user key
        /// in the default view is tried first, then the 64-bit view when the first read gave 0.
        /// </summary>
        public static int GetDaysBeforCriticalAutoupdate()
        {
            int getDaysBeforCriticalAutoupdateRet = 0;
            try
            {
                var RK = MyProject.Computer.Registry.CurrentUser.CreateSubKey(OIRegPath, Microsoft.Win32.RegistryKeyPermissionCheck.ReadSubTree);
                getDaysBeforCriticalAutoupdateRet = Conversions.ToInteger(RK.GetValue("DaysBeforCriticalAutoupdate", 0));
            }
            catch (Exception ex)
            {
            }
            try
            {
                if (getDaysBeforCriticalAutoupdateRet == 0)
                {
                    var RK64 = Microsoft.Win32.RegistryKey.OpenBaseKey(Microsoft.Win32.RegistryHive.CurrentUser, Microsoft.Win32.RegistryView.Registry64);
                    var RK = RK64.OpenSubKey(OIRegPath);
                    if (RK != null && Operators.ConditionalCompareObjectNotEqual(RK.GetValue("DaysBeforCriticalAutoupdate", 0), 0, false))
                    {
                        getDaysBeforCriticalAutoupdateRet = Conversions.ToInteger(RK.GetValue("DaysBeforCriticalAutoupdate", 0));
                    }
                }
            }
            catch (Exception ex)
            {
            }
            return getDaysBeforCriticalAutoupdateRet;
        }

        public static int SetDaysBeforCriticalAutoupdate(int val)
        {
            int setDaysBeforCriticalAutoupdateRet = default;
            try
            {
                var RK = MyProject.Computer.Registry.CurrentUser.CreateSubKey(OIRegPath, Microsoft.Win32.RegistryKeyPermissionCheck.ReadWriteSubTree);
                RK.SetValue("DaysBeforCriticalAutoupdate", val);
            }
            catch (Exception ex)
            {
            }
            return setDaysBeforCriticalAutoupdateRet;
        }

        /// <summary>
        /// Returns true as soon as one process with that name exists; a ManagementException with
        /// NotFound gives false, while any other exception is rethrown to the caller.
        /// </summary>
        public static bool CheckIfElledexIsRunningAllUsers()
        {
            try
            {
                var processesOfType = Process.GetProcessesByName("elledex.application");
                foreach (var proc in processesOfType)
                    return true;
                return false;
            }
            catch (Exception ex)
            {
                if (ex is ManagementException fEx && fEx.ErrorCode == ManagementStatus.NotFound)
                    return false;
                throw;
            }
        }

        /// <summary>
        /// Same check as above for processes named "outlook".
        /// </summary>
        public static bool CheckIfOutlookIsRunningAllUsers()
        {
            try
            {
                var processesOfType = Process.GetProcessesByName("outlook");
                foreach (var proc in processesOfType)
                    return true;
                return false;
            }
            catch (Exception ex)
            {
                if (ex is ManagementException fEx && fEx.ErrorCode == ManagementStatus.NotFound)
                    return false;
                throw;
            }
        }

        /// <summary>
        /// Searches the local machine registry in the 64-bit view, then the 32-bit view, trying the
        /// short product path before the full one in each; the first non-blank Version value wins,
        /// and null is returned when none is found.
        /// </summary>
        public static string GetCurrentVersion()
        {
            string getCurrentVersionRet = null;
            foreach (var regView in new[] { Microsoft.Win32.RegistryView.Registry64, Microsoft.Win32.RegistryView.Registry32 })
            {
                foreach (var regPath in new[] { @"Software\" + OIName, OIRegPath })
                {
                    // Once a value is found, this break skips the remaining paths of every later
                    // view as well, since the check runs first in each inner loop.
                    if (!string.IsNullOrWhiteSpace(getCurrentVersionRet))
                        break;
                    try
                    {
                        using (var RK = Microsoft.Win32.RegistryKey.OpenBaseKey(Microsoft.Win32.RegistryHive.LocalMachine, regView).OpenSubKey(regPath))
                        {
                            if (RK != null)
                            {
                                getCurrentVersionRet = Conversions.ToString(RK.GetValue("Version"));
                            }
                        }
                    }
                    catch (Exception ex)
                    {
                    }
                }
            }
            if (getCurrentVersionRet != null && !string.IsNullOrWhiteSpace(getCurrentVersionRet) && getCurrentVersionRet.Split('.').Length < 4)
            {
                getCurrentVersionRet += ".0";
            }
            return getCurrentVersionRet;
        }
    }
}
