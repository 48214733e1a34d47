/*
 * Holds application-wide settings as private backing fields in a serializable class. The
 * constructor fills in defaults through the properties, creating an empty object for each nested
 * settings group and setting a few scalar values. The two public methods query the task folders
 * from the Outlook settings and filter them by their archive flags. Both methods depend on Outlook
 * being non-null, which the constructor arranges by default.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using PGK.Extensions;

namespace Elledex.Core.Configuration
{
    [Serializable()]
    public partial class Config
    {
        /// <summary>
        /// The constructor creates this and the other nested settings objects, such as Outlook,
        /// Documents, Termin and Telefon, so a freshly built Config has no null groups.
        /// </summary>
        private UserPageOptions _UserPage;
        private string _CategoriesSplitter;
        private bool _DeleteMail;
        private bool _ModifyEntryAllUsers;
        /// <summary>
        /// The constructor never assigns the licence name or any of the licence code fields, so
        /// they stay null until set elsewhere.
        /// </summary>
        private string _LizenzName;
        private string _LizenzCode;
        private string _LizenzCodeV10;
        private string _LizenzCodeV11;
        private string _LizenzCodeV12;
        private string _LizenzCodeV13;
        /// <summary>
        /// The constructor starts both database path strings as empty strings rather than null.
        /// </summary>
        private string _MDBPath;
        private string _MDBPathLocal;
        private string _MasterDataPath;
        private bool _DisableAutoMailTitle;
        private OutlookConfig _Outlook;
        private DocumentConfig _Documents;
        private bool _SearchRemote;
        private bool _SearchAutoIndexDocFolders;
        private string _SearchRemotePath;
        private string _Signature;
        private bool _SignatureDelete;
        private TerminConfig _Termin;
        private DisplayOptionsConfig _DisplayOptions;
        private SendOptionsConfig _SendOptions;
        private string _SupportMailAdresse;
        private TelefonConfig _Telefon;
        private AdrFeldBezAndUser _AdrFeld;
        private ElledexTimeConfig _ElledexTime;
        private ProcessStartConfig _ProcessStartActivity;
        private ProcessStartConfig _ProcessStartContact;
        private ProcessStartExportConfig _ProcessStartExportAppointments;
        private string _ConfigPath;
        private string _SQLServerName;
        private string _SQLConnectionString;
        private bool _SendMailEmail1;
        private bool _DisableCheckX400AndSMTPInIndex;
        private bool _DisableCheckDeletedOutlookItems;
        private bool _HideHistory;
        private bool _CanDeleteHistory;
        private bool _EnableTimeImport;
        private bool _EnableAutoUpdate;
        /// <summary>
        /// The constructor sets this to 0 explicitly, which is the same as the field's default
        /// value.
        /// </summary>
        private int _DaysBeforCriticalAutoupdate;
        private AutoUpdateIntervall _IntervallAutoUpdate;
        private bool _SetInternViaDomain;
        private bool _AddPublicFoldersToFavorites;
        private bool _UseLocalFolder;
        private bool _CopyContactCategoriesToActivity;
        private bool _DisableSubjectAndIndexControlsAfterFirstEditing;
        private bool _DisableSQLFallback;
        private bool _UseOutlookDialingHelp;
        /// <summary>
        /// The constructor leaves this at 0, as it does every int field except the auto-run script
        /// time.
        /// </summary>
        private int _IndexerAutoStartInterval;
        private bool _UseConversationTopicFilter;
        private bool _DisableUPTab;
        private string _CompanyNameTotalExpressionCompany;
        private string _CompanyNameTotalExpressionHome;
        private string _LetterTitleDefaultExpression;
        private bool _IgnoreUserNameInUserConfig;
        private string _UserNameExpression;
        private bool _StartProtocol;
        private bool _EnableSpellChecker;
        private bool _DisableSetFlagStatusMail;
        private bool _ShowMainWindowMinimizedOverride;
        private bool _DisableUpdateButtons;
        private bool _DisableActivityLock;
        private bool _DisableSubjectForMail;
        private bool _IsLocalCopy;
        private string _IgnoredEMailDomains;
        private bool _DisableActivityRTFExport;
        private int _AppointmentMonthsToIndex;
        private bool _DisableDataExport;
        private bool _UseMapiSessionForIndexer;
        private bool _DisableMapControl;
        private bool _IgnoreSharedAppointmentFolders;
        private bool _UseADSecurityGroups;
        /// <summary>
        /// The constructor starts this as an empty list, so callers can add to it or enumerate it
        /// without a null check.
        /// </summary>
        private List<SharepointConfig> _SharePointConfigs;
        private bool _DisableDeadlineDuedateBinding;
        private bool _AutoRefreshActivityContact;
        private bool _DisableSubjectForFolgeVorgang;
        private bool _DisableIndexValuesForFolgeVorgang;
        private bool _EnableSetUPsInSendFolder;
        private bool _EnableMSRoamingSignatures;
        private int _AutoRunScriptTimeMin;
        private string _AutoRunScriptFileName;
        /// <summary>
        /// The constructor never assigns this array, so it stays null until set.
        /// </summary>
        private string[] _FileImportFolders;
        private bool _StatusMailWithNoIcons;
        /// <summary>
        /// Neither due-date threshold is given a default by the constructor, so both start at 0.
        /// </summary>
        private int _ActivityDueDateGreen;
        private int _ActivityDueDateYellow;
        private bool _ActivityDueDateBlockSaturdays;
        private bool _ActivityDueDateBlockSundays;
        private bool _ActivityDueDateBlockSickDays;
        private bool _ActivityDueDateBlockHolidays;
        private bool _ActivityDueDateBlockPublicHolidays;
        private bool _ActivityDueDateBlockDaysOfAbsence;
        private bool _ActivityDueDateBlockFullyBookedDays;
        private bool _UseOLDefaultFormatForReply;
        private bool _EnableSetLastDatesOnSaving;
        private string _Bundesland;
        private bool _ActivityDueDateUsePercentage;
        private bool _ActiviateTerminRecurrence;
        private string _SigniusAPIKey;
        private bool _SigniusAPIUseDemoServer;
        private bool _SHOpenNative;
        private bool _UseRDODecryptor;
        private int _SigniusPositionTop;
        private int _SigniusPositionLeft;
        /// <summary>
        /// This is a string, and the constructor sets it to the text "false" rather than to a
        /// boolean.
        /// </summary>
        private string _ModulesCode;

        /// <summary>
        /// The constructor assigns through the properties rather than the backing fields, so any
        /// logic in the setters runs for these defaults too. Fields it does not touch keep their
        /// CLR defaults: false, 0 or null.
        /// </summary>
        public Config()
        {            
            UserPage = new UserPageOptions();
            CategoriesSplitter = "";
            MDBPath = "";
            MDBPathLocal = "";
            Outlook = new OutlookConfig();
            Documents = new DocumentConfig();
            SearchRemote = false;
            SearchAutoIndexDocFolders = false;
            Termin = new TerminConfig();
            DisplayOptions = new DisplayOptionsConfig();
            SendOptions = new SendOptionsConfig();
            Telefon = new TelefonConfig();
            AdrFeld = new AdrFeldBezAndUser();
            ElledexTime = new ElledexTimeConfig();
            ProcessStartActivity = new ProcessStartConfig();
            ProcessStartContact = new ProcessStartConfig();
            ProcessStartExportAppointments = new ProcessStartExportConfig();
            // Auto-update starts enabled, with a weekly interval and a critical-update lead of 0
            // days.
            EnableAutoUpdate = true;
            DaysBeforCriticalAutoupdate = 0;
            IntervallAutoUpdate = AutoUpdateIntervall.Wöchentlich;
            UseLocalFolder = false;
            CopyContactCategoriesToActivity = false;
            CompanyNameTotalExpressionCompany = "";
            CompanyNameTotalExpressionHome = "";
            LetterTitleDefaultExpression = "";
            SharePointConfigs = new List<SharepointConfig>();
            // The script auto-run time defaults to 30. The file name it goes with is not assigned,
            // so it stays null.
            AutoRunScriptTimeMin = 30;
            ModulesCode = "false";
        }

        #region public Methods
        /// <summary>
        /// Outlook.GetTaskFolders runs as soon as this method is called. The Where filter and the
        /// OrderBy sort are deferred, so they run only when the result is enumerated. It keeps only
        /// folders with ArchivNewTasksOnly set to true and sorts them by DisplayName; the sort is
        /// stable, so folders with equal names keep their source order.
        /// </summary>
        public IEnumerable<Config.OutlookConfig.OLFolderConfig> GetHiddenArchivTaskFolders()
        {
            return Outlook.GetTaskFolders().Where(f => f.ArchivNewTasksOnly == true).OrderBy(f => f.DisplayName);
        }
        /// <summary>
        /// This works like GetHiddenArchivTaskFolders but filters on AlwaysArchiv instead. A folder
        /// with both flags set appears in both results, and an empty task-folder list gives an
        /// empty sequence.
        /// </summary>
        public IEnumerable<Config.OutlookConfig.OLFolderConfig> GetArchivTaskFolders()
        {
            return Outlook.GetTaskFolders().Where(f => f.AlwaysArchiv == true).OrderBy(f => f.DisplayName);
        }
        #endregion
    }
}
