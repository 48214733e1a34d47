using System;
using System.IO;
using System.Windows.Forms;
using Elledex.Core.Configuration;
using Elledex.Core.Items;
using Microsoft.Office.Interop.Outlook;

namespace Elledex.Core
{
    /// <summary>
    /// The shared state of a running Elledex program: configuration, master data, the current user,
    /// the Outlook and MAPI sessions, module flags and the local and public folders.
    /// </summary>
    public static partial class Common
    {
        #region Configuration, master data, user

        public static Config OIConfig { get; set; }
        public static UserConfig OIConfigUser { get; set; }
        public static MasterData MDB { get; set; }
        public static MasterData MDBClone { get; set; }

        private static string _Benutzer;
        /// <summary>The current user's name as the master data knows it.</summary>
        public static string Benutzer { get => string.IsNullOrEmpty(_Benutzer) ? (_Benutzer = GetCurrentUserName()) : _Benutzer; set => _Benutzer = value; }
        private static MasterData.User _BenutzerAbs;
        /// <summary>The current user's master data entry (the sender of letters and mails).</summary>
        public static MasterData.User BenutzerAbs { get => _BenutzerAbs ?? MDB?.GetUserFromName(Benutzer); set => _BenutzerAbs = value; }

        private static LicenceInfo _licenceInfo;
        public static LicenceInfo LicInfo => _licenceInfo;

        #endregion

        #region Outlook

        private static Microsoft.Office.Interop.Outlook.Application _outlookInstance;
        public static Microsoft.Office.Interop.Outlook.Application OutlookInstance => _outlookInstance;
        public static Redemption.RDOSession RDOSession { get; set; }
        public static Explorer Explorer { get; set; }
        public static string OlProfileName { get; set; } = "";
        public static OlBodyFormat DefaultMSGBodyFormat { get; set; } = OlBodyFormat.olFormatHTML;

        public enum OutlookVersions { Unknown = 0, Outlook2003 = 2003, Outlook2007 = 2007, Outlook2010 = 2010, Outlook2013 = 2013, Outlook2016 = 2016 }

        /// <summary>The same versions under the names some callers use.</summary>
        public static class OLVersion
        {
            public const OutlookVersions OL2003 = OutlookVersions.Outlook2003;
            public const OutlookVersions OL2007 = OutlookVersions.Outlook2007;
        }

        /// <inheritdoc cref="OLVersion"/>
        public static class OfficeVersion
        {
            public const OutlookVersions Office2003 = OutlookVersions.Outlook2003;
            public const OutlookVersions Office2007 = OutlookVersions.Outlook2007;
        }

        public static OutlookVersions OutlookVersion { get; private set; } = OutlookVersions.Outlook2016;
        public static string OutlookVersionString { get; private set; } = "";

        /// <summary>Takes Outlook's version string ("16.0.1234.1000") and keeps its release year.</summary>
        private static void SetOlVersion(string version)
        {
            OutlookVersionString = version ?? "";
            int.TryParse(OutlookVersionString.Split('.')[0], out var major);
            switch (major)
            {
                case 11: OutlookVersion = OutlookVersions.Outlook2003; break;
                case 12: OutlookVersion = OutlookVersions.Outlook2007; break;
                case 14: OutlookVersion = OutlookVersions.Outlook2010; break;
                case 15: OutlookVersion = OutlookVersions.Outlook2013; break;
                default: OutlookVersion = major > 15 ? OutlookVersions.Outlook2016 : OutlookVersions.Unknown; break;
            }
        }

        #endregion

        #region Program state and module flags

        public static string OIVersion { get; set; } = typeof(Common).Assembly.GetName().Version.ToString();
        public static Form MainForm { get; set; }
        public static bool DebugModus { get; set; }
        public static bool IsOffline { get; set; }
        public static bool IsDocFolderOffline { get; set; }
        public static bool IsAppInitialized { get; set; }
        public static bool IsAppClosing { get; set; }
        public static bool flagCancelShowItemForm { get; set; }
        public static bool flagAppointmentsTableIsFilling { get; set; }
        public static bool ModulElledexTime { get; set; }
        public static bool ModulSeminar { get; set; }
        public static bool ModulCategories { get; set; }
        public static bool IPTKNameContainsTeams { get; set; }
        public static bool IPTKNameContainsSkype { get; set; }
        public static dsTermin.TerminDataTable TblAppointments { get; set; } = new dsTermin().Termin;
        /// <summary>Whether MasterData.xml may hold folder filters; false once a look found none, so the file isn't read again.</summary>
        private static bool MDBContainsOutlookFolderPathFilter = true;
        public static DateTime? TblAppointmentsLastRefresh { get; set; }
        /// <summary>The mailing types and special features of the register (defaults or the registry's), with their captions.</summary>
        public static string[] MailingTypes { get; set; } = new string[0];
        public static string[] SpecialFeatures { get; set; } = new string[0];
        public static string MailingTypesCaption { get; set; }
        public static string SpecialFeaturesCaption { get; set; }
        public static string DataContentCaption { get; set; }
        private static string lastShownErrorText = "";
        private static DateTime lastShownErrorDate = DateTime.MinValue;

        #endregion

        #region Local and public folders

        /// <summary>The user's own working folder: %LOCALAPPDATA%\Outlook Elledex.</summary>
        public static string LocalWorkingPath { get; set; } = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "Outlook Elledex");
        public static string LocalCachePath { get => localCachePath ?? GetLocalPath("Cache"); set => localCachePath = value; }
        static string localCachePath, localUserConfigPath;
        /// <summary>The local copy of the global configuration.</summary>
        public static string LocalConfigPath => GetLocalPath("Outlook Elledex Config.xml");
        public static string LocalUserConfigPath { get => localUserConfigPath ?? GetLocalPath("UserConfig.xml"); set => localUserConfigPath = value; }
        public static string LocalReportsPath => GetLocalPath("Reports");
        public static string LocalReportsPathAppointments => Path.Combine(LocalReportsPath, "Appointments");
        public static string LocalReportsPathContact => Path.Combine(LocalReportsPath, "Contact");
        public static string LocalFormDesignContactPath => Path.Combine(GetLocalPath("FormSettings"), "Contact");
        public static string LocalFormDesignTaskPath => Path.Combine(GetLocalPath("FormSettings"), "Task");
        public static string LocalSignaturePath => GetLocalPath("Signature");
        public static string LocalPicturesPath => GetLocalPath("Pictures");
        public static string LocalTemplatesPath => GetLocalPath("Templates");

        public static void SetCreationFileTime(string path, DateTime creationTime) => File.SetCreationTime(path, creationTime);

        /// <summary>Two mail addresses are the same address when they match apart from letter case and spaces.</summary>
        public static bool IsMatchingMailAddress(string address, string other) =>
            !string.IsNullOrWhiteSpace(address) && string.Equals(address.Trim(), (other ?? "").Trim(), StringComparison.OrdinalIgnoreCase);

        public static string GetLocalPath(string path) => Path.Combine(LocalWorkingPath, path ?? "");

        /// <summary>
        /// The shared folders sit beside the global configuration file (the one the registry names until the
        /// configuration is loaded: the start sets the shared folders first).
        /// </summary>
        public static string GetPublicPath(string path)
        {
            string configPath = string.IsNullOrEmpty(OIConfig?.ConfigPath) ? GetOIConfigPathFromRegisty() : OIConfig.ConfigPath;
            return Path.Combine(string.IsNullOrEmpty(configPath) ? "" : Path.GetDirectoryName(configPath), path ?? "");
        }

        public static string PublicReportsPathAppointment { get; private set; } = "";
        public static string PublicReportsPathContact { get; private set; } = "";
        public static string PublicViewsPath { get; private set; } = "";
        public static string PublicFormDesignContactPath { get; private set; } = "";
        public static string PublicFormDesignTaskPath { get; private set; } = "";

        /// <summary>Sets the shared folders from the loaded configuration's place.</summary>
        public static void SetPublicPathMembers()
        {
            PublicReportsPathAppointment = Path.Combine(GetPublicPath("Reports"), "Appointments");
            PublicReportsPathContact = Path.Combine(GetPublicPath("Reports"), "Contact");
            PublicViewsPath = GetPublicPath("Views");
            PublicFormDesignContactPath = Path.Combine(GetPublicPath("FormSettings"), "Contact");
            PublicFormDesignTaskPath = Path.Combine(GetPublicPath("FormSettings"), "Task");
        }

        #endregion
    }
}
