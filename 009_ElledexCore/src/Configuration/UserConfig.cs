/*
 * Holds one user's preferences as a serializable object. Its state is a set of backing fields with
 * plain get/set properties, and the constructor fills in defaults. Load starts from those
 * defaults, replaces them with the file's contents when the file exists, and then corrects the
 * result: it turns DebugLogging off for files untouched for over 14 days, sets
 * ShowTaskCompletedDays from an older XML element, clears one skin name when no version was
 * stored, and stamps the running application version. Save writes the instance through SaveToFile,
 * either to Common.LocalUserConfigPath or to a path the caller gives. The version stamp is only
 * kept in memory, so it reaches disk only when Save is called afterwards.
 */
using PostSharp.Patterns.Diagnostics;
using Elledex.Core.Items;
using Newtonsoft.Json;
using PGK.Extensions;
using System;
using System.IO;

namespace Elledex.Core.Configuration
{
    /// <summary>
    /// Marked serializable so the whole instance, with every backing field, can be written to and
    /// read back from the user's configuration file.
    /// </summary>
    [Serializable()]
    public class UserConfig
    {
        #region Felder

        /// <summary>
        /// Backing fields for the properties below. Each property reads and writes its field
        /// directly with no checks, so null strings, empty strings and negative or zero numbers are
        /// stored exactly as given.
        /// </summary>
        private bool _NoLogo;

        private string _StandardEmailAccount;

        private string _UserName;

        private bool _WVAsTask;

        private bool _WVAllDay;    

        private int _WVBuchung;

        private bool _WVNotizen;

        private bool _WVShowStart;

        /// <summary>
        /// Starts as GlobalSettings through the constructor, not by relying on the enum default.
        /// </summary>
        private AppointmentSettings _AppointmentSetting;

        private Config.OutlookConfig.OLFolderConfig _AppointmentFolder;

        private PreviewSettings _PreviewWord;

        private PreviewSettings _PreviewExcel;

        private PreviewSettings _PreviewPDF;

        /// <summary>
        /// Not set in the constructor, so it keeps the enum's zero value, which is GlobalSettings,
        /// the first member of SearchSettings.
        /// </summary>
        private SearchSettings _SearchSettingsIndex;

        private bool _AutoStartElledexApp;

        private bool _AlternativeMailLetterTitle;

        private string _FaxMonitoringFolder;

        private bool _ShowContactsAtStart;

        private bool _IsAutoTouchDisabled;

        private bool _ShowActivitiesAtStart;

        private bool _ShowMainWindowMinimized;

        private string _SkinName;

        private float _FontSize;

        private string _DashBoardFileName;

        private bool _AutoExpandGroupsViewsForm;

        private bool _ValidateAppointmentFolders;

        private bool _DebugLogging;

        private int _MapRenderMode;

        private bool _DisablePreSelectionContact;

        private int _ContactSyncTimeIntervalMin;

        private string _CategoryPreSelection;

        private bool _ShowTasksCompleted;

        private bool _ShowTasksMailMerge;

        private bool _AllowPixelScrolling;

        /// <summary>
        /// Any stored value is replaced on every Load, so an empty value can only be seen inside
        /// Load, before the stamp is applied.
        /// </summary>
        private string _Version;

        private string _SkinSvgPaletteName;

        private int _RibbonCommandLayout;

        private bool _MapDontShowHelp;

        private bool _DisableDashboardAutoRefresh;

        private bool _DisableContactExport;
    
        private bool _DisableAutoRefreshAppointments;

        private bool _DisableInstantRefreshItems;

        private bool _UseAlternatePDFViewer;

        /// <summary>
        /// The value 0 also means "not yet set" in Load, which then may fill it in from an older
        /// file element.
        /// </summary>
        private int _ShowTaskCompletedDays;

        private bool _UseActivityHyperlink;

        #endregion
        #region Konstruktor

        /// <summary>
        /// Sets the defaults that a fresh installation gets and that Load keeps when no file
        /// exists. Fields not named here keep the language defaults of false, null or 0.
        /// </summary>
        public UserConfig()
        {
            WVAsTask = true;
            WVAllDay = true;
            WVBuchung = 0;
            WVNotizen = true;
            AppointmentSetting = AppointmentSettings.GlobalSettings;
            PreviewWord = PreviewSettings.Alternativ;
            PreviewExcel = PreviewSettings.Alternativ;
            PreviewPDF = PreviewSettings.Alternativ;
            AutoStartElledexApp = true;
            // FontSize starts at 8.0; a value deserialized from a file replaces it.
            FontSize = 8.0f;
            MapRenderMode = 0;
            // Contact sync interval defaults to 60; judging by the name the unit is minutes, but
            // nothing in this class reads it.
            ContactSyncTimeIntervalMin = 60;
        }

        #endregion
        #region Eigenschaften

        public bool NoLogo
        {
            get
            {
                return _NoLogo;
            }

            set
            {
                _NoLogo = value;
            }
        }

        public string StandardEmailAccount
        {
            get
            {
                return _StandardEmailAccount;
            }

            set
            {
                _StandardEmailAccount = value;
            }
        }

        public string UserName
        {
            get
            {
                return _UserName;
            }

            set
            {
                _UserName = value;
            }
        }

        public bool WVAsTask
        {
            get
            {
                return _WVAsTask;
            }

            set
            {
                _WVAsTask = value;
            }
        }

        public bool WVAllDay
        {
            get
            {
                return _WVAllDay;
            }

            set
            {
                _WVAllDay = value;
            }
        }

        public int WVBuchung
        {
            get
            {
                return _WVBuchung;
            }

            set
            {
                _WVBuchung = value;
            }
        }

        public bool WVNotizen
        {
            get
            {
                return _WVNotizen;
            }

            set
            {
                _WVNotizen = value;
            }
        }

        public bool WVShowStart
        {
            get
            {
                return _WVShowStart;
            }

            set
            {
                _WVShowStart = value;
            }
        }

        public AppointmentSettings AppointmentSetting
        {
            get
            {
                return _AppointmentSetting;
            }

            set
            {
                _AppointmentSetting = value;
            }
        }

        public Config.OutlookConfig.OLFolderConfig AppointmentFolder
        {
            get
            {
                return _AppointmentFolder;
            }

            set
            {
                _AppointmentFolder = value;
            }
        }

        public PreviewSettings PreviewWord
        {
            get
            {
                return _PreviewWord;
            }

            set
            {
                _PreviewWord = value;
            }
        }

        public PreviewSettings PreviewExcel
        {
            get
            {
                return _PreviewExcel;
            }

            set
            {
                _PreviewExcel = value;
            }
        }

        public PreviewSettings PreviewPDF
        {
            get
            {
                return _PreviewPDF;
            }

            set
            {
                _PreviewPDF = value;
            }
        }

        public SearchSettings SearchSettingsIndex
        {
            get
            {
                return _SearchSettingsIndex;
            }

            set
            {
                _SearchSettingsIndex = value;
            }
        }

        public bool AutoStartElledexApp
        {
            get
            {
                return _AutoStartElledexApp;
            }

            set
            {
                _AutoStartElledexApp = value;
            }
        }

        public bool AlternativeMailLetterTitle
        {
            get
            {
                return _AlternativeMailLetterTitle;
            }

            set
            {
                _AlternativeMailLetterTitle = value;
            }
        }

        public string FaxMonitoringFolder
        {
            get
            {
                return _FaxMonitoringFolder;
            }

            set
            {
                _FaxMonitoringFolder = value;
            }
        }

        public bool ShowContactsAtStart
        {
            get
            {
                return _ShowContactsAtStart;
            }

            set
            {
                _ShowContactsAtStart = value;
            }
        }

        public bool IsAutoTouchDisabled
        {
            get
            {
                return _IsAutoTouchDisabled;
            }

            set
            {
                _IsAutoTouchDisabled = value;
            }
        }

        public bool ShowActivitiesAtStart
        {
            get
            {
                return _ShowActivitiesAtStart;
            }

            set
            {
                _ShowActivitiesAtStart = value;
            }
        }

        public bool ShowMainWindowMinimized
        {
            get
            {
                return _ShowMainWindowMinimized;
            }

            set
            {
                _ShowMainWindowMinimized = value;
            }
        }

        /// <summary>
        /// Load may clear this to an empty string for configurations stored without a Version, so
        /// code that reads it must accept an empty string as well as null.
        /// </summary>
        public string SkinName
        {
            get
            {
                return _SkinName;
            }

            set
            {
                _SkinName = value;
            }
        }

        public float FontSize
        {
            get
            {
                return _FontSize;
            }

            set
            {
                _FontSize = value;
            }
        }

        public string DashBoardFileName
        {
            get
            {
                return _DashBoardFileName;
            }

            set
            {
                _DashBoardFileName = value;
            }
        }

        public bool AutoExpandGroupsViewsForm
        {
            get
            {
                return _AutoExpandGroupsViewsForm;
            }

            set
            {
                _AutoExpandGroupsViewsForm = value;
            }
        }

        public bool ValidateAppointmentFolders
        {
            get
            {
                return _ValidateAppointmentFolders;
            }
            set
            {
                _ValidateAppointmentFolders = value;
            }
        }

        /// <summary>
        /// Load turns this flag off again and saves the file when the file was last written more
        /// than 14 days before loading.
        /// </summary>
        public bool DebugLogging
        {
            get
            {
                return _DebugLogging;
            }
            set
            {
                _DebugLogging = value;
            }
        }

        public int MapRenderMode
        {
            get
            {
                return _MapRenderMode;
            }
            set
            {
                _MapRenderMode = value;
            }
        }

        public bool DisablePreSelectionContact
        {
            get
            {
                return _DisablePreSelectionContact;
            }
            set
            {
                _DisablePreSelectionContact = value;
            }
        }

        /// <summary>
        /// Starts at 60 through the constructor; the setter accepts any int, including 0 or
        /// negative values.
        /// </summary>
        public int ContactSyncTimeIntervalMin
        {
            get
            {
                return _ContactSyncTimeIntervalMin;
            }
            set
            {
                _ContactSyncTimeIntervalMin = value;
            }
        }

        public string CategoryPreSelection
        {
            get
            {
                return _CategoryPreSelection;
            }
            set
            {
                _CategoryPreSelection = value;
            }
        }
        public bool ShowTasksCompleted
        {
            get
            {
                return _ShowTasksCompleted;
            }
            set
            {
                _ShowTasksCompleted = value;
            }
        }
        public bool ShowTasksMailMerge
        {
            get
            {
                return _ShowTasksMailMerge;
            }

            set
            {
                _ShowTasksMailMerge = value;
            }
        }
        public bool AllowPixelScrolling
        {
            get
            {
                return _AllowPixelScrolling;
            }
            set
            {
                _AllowPixelScrolling = value;
            }
        }

        /// <summary>
        /// Load overwrites this with the running application's version text, so setting it before a
        /// Load has no lasting effect.
        /// </summary>
        public string Version
        {
            get
            {
                return _Version;
            }
            set
            {
                _Version = value;
            }
        }

        public string SkinSvgPaletteName
        {
            get
            {
                return _SkinSvgPaletteName;
            }
            set
            {
                _SkinSvgPaletteName = value;
            }
        }

        public int RibbonCommandLayout
        {
            get
            {
                return _RibbonCommandLayout;
            }
            set
            {
                _RibbonCommandLayout = value;
            }
        }

        public bool MapDontShowHelp
        {
            get
            {
                return _MapDontShowHelp;
            }
            set
            {
                _MapDontShowHelp = value;
            }
        }
        public bool DisableDashboardAutoRefresh
        {
            get
            {
                return _DisableDashboardAutoRefresh;
            }
            set
            {
                _DisableDashboardAutoRefresh = value;
            }
        }

        public bool DisableContactExport
        {
            get
            {
                return _DisableContactExport;
            }
            set
            {
                _DisableContactExport = value;
            }
        }

        public bool DisableAutoRefreshAppointments
        {
            get
            {
                return _DisableAutoRefreshAppointments;
            }
            set
            {
                _DisableAutoRefreshAppointments = value;
            }
        }

        public bool DisableInstantRefreshItems
        {
            get
            {
                return _DisableInstantRefreshItems;
            }
            set
            {
                _DisableInstantRefreshItems = value;
            }
        }

        public bool UseAlternatePDFViewer
        {
            get
            {
                return _UseAlternatePDFViewer;
            }
            set
            {
                _UseAlternatePDFViewer = value;
            }
        }

        /// <summary>
        /// Load sets this to 14 for files that still contain the older two-week flag and have no
        /// value of their own yet.
        /// </summary>
        public int ShowTaskCompletedDays
        {
            get
            {
                return _ShowTaskCompletedDays;
            }
            set
            {
                _ShowTaskCompletedDays = value;
            }
        }

        public bool UseActivityHyperlink
        {
            get
            {
                return _UseActivityHyperlink;
            }
            set
            {
                _UseActivityHyperlink = value;
            }
        }

        #endregion
        #region Public Methoden

        /// <summary>
        /// Saves to the shared local path. The path is first passed to ExceptionIfNullOrEmpty with
        /// a message and the parameter name, and only then is SaveToFile called with it.
        /// </summary>
        public void Save()
        {
            Common.LocalUserConfigPath.ExceptionIfNullOrEmpty("Der Dateipfad zur lokalen Konfiguration wurde nicht angegeben!", nameof(Common.LocalUserConfigPath));
            this.SaveToFile(Common.LocalUserConfigPath);
        }

        /// <summary>
        /// Saves to a caller-chosen path with no prior check, for example when Load writes back to
        /// the file it just read.
        /// </summary>
        public void Save(string path)
        {
            this.SaveToFile(path);
        }

        /// <summary>
        /// Returns a usable instance whether or not the file exists. With no file, the caller gets
        /// constructor defaults plus the current Version, and nothing is written to disk.
        /// </summary>
        public static UserConfig Load(string path)
        {
            // Default instance that stays in use only when the path does not exist.
            var lc = new UserConfig();

            if (File.Exists(path))
            {
                // A found file replaces the default instance completely; how missing elements are
                // filled is up to LoadFromFile.
                lc = Serialization<UserConfig>.LoadFromFile(path);

                // Errors in this cleanup are caught and ignored, so a failed check or save never
                // stops Load from returning the loaded settings.
                try
                {
                    // Auch für UserConfigs ein gewisses Aufräumen vornehmen
                    if (lc.DebugLogging)
                    {
                        var fi = new System.IO.FileInfo(path);
                        // Age of the file. Example: written 20 days ago gives 20 > 14, so logging
                        // is switched off; written 10 days ago leaves it on.
                        var diff = Microsoft.VisualBasic.DateAndTime.Now - fi.LastWriteTime;

                        if (diff.TotalDays > 14)
                        {
                            lc.DebugLogging = false;
                            // Saved right away, before Version is stamped below, so this write
                            // keeps the version that was already stored. The save also updates the
                            // file's write time.
                            lc.Save(path);
                        }
                    }
                }
                catch (Exception)
                {
                }


                // Reads the file a second time as raw text to find an element that older files
                // held. Any read error is swallowed, just like the cleanup above.
                try
                {
                    // Only runs while the loaded value is still 0, so a number the user chose is
                    // never replaced. Example: 0 plus the element with true gives 14; a stored 7
                    // stays 7.
                    if (lc.ShowTaskCompletedDays == 0 && File.ReadAllText(path).ContainsEquivalenceTo("<ShowTasksCompletedTwoWeeks>true</ShowTasksCompletedTwoWeeks>"))
                    {
                        lc.ShowTaskCompletedDays = 14;
                    }

                }
                catch (Exception)
                {
                }
            }

            /*
             * Damit die nachfolgenden Apps nichts mit der veralteten Version anfangen können, wird diese (bei Bedarf) gelöscht
             */
            if (string.IsNullOrEmpty(lc.Version))
            {

                // Only configurations without a stored Version get this reset. With no file,
                // SkinName is null, so the comparison is false and nothing changes.
                if (lc.SkinName == "Office 2010 Blue")
                {
                    lc.SkinName = "";
                }
            }

            // Stamped after every check above, so each of them still sees the Version that was
            // read from the file.
            lc.Version = My.MyProject.Application.Info.Version.ToString();

            return lc;
        }

        #endregion
        #region Enumerables
        /// <summary>
        /// Choices for AppointmentSetting; the constructor picks GlobalSettings. Members are listed
        /// as they stand, spelling included, since the serialized form may depend on the names.
        /// </summary>
        public enum AppointmentSettings
        {
            GlobalSettings,
            PrivateCalender,
            DefautlFolder,
            AskForFolder
        }

        /// <summary>
        /// Choices for each preview property. The constructor sets Word, Excel and PDF previews all
        /// to Alternativ, not to the zero value None.
        /// </summary>
        public enum PreviewSettings
        {
            None,
            PreviewHandler,
            Alternativ
        }

        /// <summary>
        /// Choices for SearchSettingsIndex, which the constructor leaves at the first member,
        /// GlobalSettings.
        /// </summary>
        public enum SearchSettings
        {
            GlobalSettings,
            LocalIndex,
            RemoteIndex
        }
        #endregion
    }
}
