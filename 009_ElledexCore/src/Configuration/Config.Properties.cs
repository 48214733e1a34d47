/*
 * Loads and saves the whole Config as a file and exposes its top-level settings as properties.
 * Load returns either a fresh Config bound to the requested path or one built by the serializer.
 * It then trims the document index list so that the file's fields are not preceded by a new
 * configuration's defaults. Save(path) writes through SaveToFile, and the parameterless Save
 * writes to ConfigPath, so a Config from the missing-file branch saves back to the path it was
 * asked for. The properties pass values straight to their backing fields, so whatever a file or a
 * caller assigns is what every reader sees.
 */
using System.Collections.Generic;
using System.IO;

namespace Elledex.Core.Configuration
{
    public partial class Config
    {
        /// <summary>Reads a configuration file (XML); a missing file gives a new configuration.</summary>
        public static Config Load(string path)
        {
            // A missing file yields defaults rather than an error. ConfigPath is set here so that
            // a later Save() with no argument creates the file at that same path. File.Exists also
            // returns false for a null or empty path, so those land here too.
            if (!File.Exists(path)) return new Config { ConfigPath = path };
            // Everything the file holds comes from this call. Load catches nothing, so whatever
            // the call does on a malformed file reaches the caller unchanged.
            var config = SerializationExtension.LoadFromFile<Config>(path);
            // The serializer adds the file's index fields to the six a new configuration starts with.
            var index = config.Documents?.Index;
            // Example: a file with four index fields gives a list of ten, and removing the first
            // six leaves the file's four. A file with no index fields leaves exactly six, which is
            // not above six, so the new configuration's defaults stay. A null Documents or Index
            // skips the trim.
            if (index != null && index.Count > 6) index.RemoveRange(0, 6);
            return config;
        }

        /// <summary>Writes the configuration to the file.</summary>
        public void Save(string path) => this.SaveToFile(path);

        /// <summary>Writes the configuration back to where it came from.</summary>
        public void Save() => Save(ConfigPath);

        /// <summary>
        /// From here on, each property stores and returns its own backing field with no check,
        /// conversion or event. Any value the serializer or a caller assigns is kept as given,
        /// including null strings and zero or negative numbers.
        /// </summary>
        public AutoUpdateIntervall IntervallAutoUpdate { get { return _IntervallAutoUpdate; } set { _IntervallAutoUpdate = value; } }
        public bool SetInternViaDomain { get { return _SetInternViaDomain; } set { _SetInternViaDomain = value; } }
        public bool AddPublicFoldersToFavorites { get { return _AddPublicFoldersToFavorites; } set { _AddPublicFoldersToFavorites = value; } }
        public bool UseLocalFolder { get { return _UseLocalFolder; } set { _UseLocalFolder = value; } }
        public bool CopyContactCategoriesToActivity { get { return _CopyContactCategoriesToActivity; } set { _CopyContactCategoriesToActivity = value; } }
        public bool DisableSubjectAndIndexControlsAfterFirstEditing { get { return _DisableSubjectAndIndexControlsAfterFirstEditing; } set { _DisableSubjectAndIndexControlsAfterFirstEditing = value; } }
        public bool DisableSQLFallback { get { return _DisableSQLFallback; } set { _DisableSQLFallback = value; } }
        public bool UseOutlookDialingHelp { get { return _UseOutlookDialingHelp; } set { _UseOutlookDialingHelp = value; } }
        /// <summary>
        /// IndexerAutoStartInterval, AppointmentMonthsToIndex and AutoRunScriptTimeMin are plain
        /// ints. Zero and negative values pass through unchanged, so nothing here keeps them in a
        /// range.
        /// </summary>
        public int IndexerAutoStartInterval { get { return _IndexerAutoStartInterval; } set { _IndexerAutoStartInterval = value; } }
        public bool UseConversationTopicFilter { get { return _UseConversationTopicFilter; } set { _UseConversationTopicFilter = value; } }
        public bool DisableUPTab { get { return _DisableUPTab; } set { _DisableUPTab = value; } }
        public string CompanyNameTotalExpressionCompany { get { return _CompanyNameTotalExpressionCompany; } set { _CompanyNameTotalExpressionCompany = value; } }
        public string CompanyNameTotalExpressionHome { get { return _CompanyNameTotalExpressionHome; } set { _CompanyNameTotalExpressionHome = value; } }
        public string LetterTitleDefaultExpression { get { return _LetterTitleDefaultExpression; } set { _LetterTitleDefaultExpression = value; } }
        public bool IgnoreUserNameInUserConfig { get { return _IgnoreUserNameInUserConfig; } set { _IgnoreUserNameInUserConfig = value; } }
        public string UserNameExpression { get { return _UserNameExpression; } set { _UserNameExpression = value; } }
        public bool StartProtocol { get { return _StartProtocol; } set { _StartProtocol = value; } }
        public bool EnableSpellChecker { get { return _EnableSpellChecker; } set { _EnableSpellChecker = value; } }
        public bool DisableSetFlagStatusMail { get { return _DisableSetFlagStatusMail; } set { _DisableSetFlagStatusMail = value; } }
        public bool ShowMainWindowMinimizedOverride { get { return _ShowMainWindowMinimizedOverride; } set { _ShowMainWindowMinimizedOverride = value; } }
        public bool DisableUpdateButtons { get { return _DisableUpdateButtons; } set { _DisableUpdateButtons = value; } }
        public bool DisableActivityLock { get { return _DisableActivityLock; } set { _DisableActivityLock = value; } }
        public bool DisableSubjectForMail { get { return _DisableSubjectForMail; } set { _DisableSubjectForMail = value; } }
        public bool IsLocalCopy { get { return _IsLocalCopy; } set { _IsLocalCopy = value; } }
        public string IgnoredEMailDomains { get { return _IgnoredEMailDomains; } set { _IgnoredEMailDomains = value; } }
        public bool DisableActivityRTFExport { get { return _DisableActivityRTFExport; } set { _DisableActivityRTFExport = value; } }
        public int AppointmentMonthsToIndex { get { return _AppointmentMonthsToIndex; } set { _AppointmentMonthsToIndex = value; } }
        public bool DisableDataExport { get { return _DisableDataExport; } set { _DisableDataExport = value; } }
        public bool UseMapiSessionForIndexer { get { return _UseMapiSessionForIndexer; } set { _UseMapiSessionForIndexer = value; } }
        public bool DisableMapControl { get { return _DisableMapControl; } set { _DisableMapControl = value; } }
        public bool IgnoreSharedAppointmentFolders { get { return _IgnoreSharedAppointmentFolders; } set { _IgnoreSharedAppointmentFolders = value; } }
        public bool UseADSecurityGroups { get { return _UseADSecurityGroups; } set { _UseADSecurityGroups = value; } }
        /// <summary>
        /// The list reference itself is stored, so a caller that adds to the list it passed in, or
        /// to the one it reads back, changes this configuration directly. Each entry pairs a Root
        /// with the SharepointRoot address it maps to.
        /// </summary>
        public List<SharepointConfig> SharePointConfigs { get { return _SharePointConfigs; } set { _SharePointConfigs = value; } }
        public bool DisableDeadlineDuedateBinding { get { return _DisableDeadlineDuedateBinding; } set { _DisableDeadlineDuedateBinding = value; } }
        public bool AutoRefreshActivityContact { get { return _AutoRefreshActivityContact; } set { _AutoRefreshActivityContact = value; } }
        public bool DisableSubjectForFolgeVorgang { get { return _DisableSubjectForFolgeVorgang; } set { _DisableSubjectForFolgeVorgang = value; } }
        public bool DisableIndexValuesForFolgeVorgang { get { return _DisableIndexValuesForFolgeVorgang; } set { _DisableIndexValuesForFolgeVorgang = value; } }
        public bool EnableSetUPsInSendFolder { get { return _EnableSetUPsInSendFolder; } set { _EnableSetUPsInSendFolder = value; } }
        public bool EnableMSRoamingSignatures { get { return _EnableMSRoamingSignatures; } set { _EnableMSRoamingSignatures = value; } }
        public int AutoRunScriptTimeMin { get { return _AutoRunScriptTimeMin; } set { _AutoRunScriptTimeMin = value; } }
        public string AutoRunScriptFileName { get { return _AutoRunScriptFileName; } set { _AutoRunScriptFileName = value; } }
        /// <summary>
        /// The array reference is stored as given, so changing an element of that array afterwards
        /// changes the configured import folders. A null array stays null.
        /// </summary>
        public string[] FileImportFolders { get { return _FileImportFolders; } set { _FileImportFolders = value; } }
        public bool StatusMailWithNoIcons { get { return _StatusMailWithNoIcons; } set { _StatusMailWithNoIcons = value; } }
        /// <summary>
        /// ActivityDueDateGreen and ActivityDueDateYellow are independent ints, and no ordering
        /// between them is enforced in these setters.
        /// </summary>
        public int ActivityDueDateGreen { get { return _ActivityDueDateGreen; } set { _ActivityDueDateGreen = value; } }
        public int ActivityDueDateYellow { get { return _ActivityDueDateYellow; } set { _ActivityDueDateYellow = value; } }
        /// <summary>
        /// The seven ActivityDueDateBlock flags from here on are exactly those that
        /// IsDateEditDueDateControllerActive ORs together. Setting any one of them to true makes
        /// the due-date editors check dates, and the check is off only when all seven are false. A
        /// new block flag counts there only once it is added to that expression.
        /// </summary>
        public bool ActivityDueDateBlockSaturdays { get { return _ActivityDueDateBlockSaturdays; } set { _ActivityDueDateBlockSaturdays = value; } }
        public bool ActivityDueDateBlockSundays { get { return _ActivityDueDateBlockSundays; } set { _ActivityDueDateBlockSundays = value; } }
        public bool ActivityDueDateBlockSickDays { get { return _ActivityDueDateBlockSickDays; } set { _ActivityDueDateBlockSickDays = value; } }
        public bool ActivityDueDateBlockHolidays { get { return _ActivityDueDateBlockHolidays; } set { _ActivityDueDateBlockHolidays = value; } }
        public bool ActivityDueDateBlockPublicHolidays { get { return _ActivityDueDateBlockPublicHolidays; } set { _ActivityDueDateBlockPublicHolidays = value; } }
        public bool ActivityDueDateBlockDaysOfAbsence { get { return _ActivityDueDateBlockDaysOfAbsence; } set { _ActivityDueDateBlockDaysOfAbsence = value; } }
        public bool ActivityDueDateBlockFullyBookedDays { get { return _ActivityDueDateBlockFullyBookedDays; } set { _ActivityDueDateBlockFullyBookedDays = value; } }
        public bool UseOLDefaultFormatForReply { get { return _UseOLDefaultFormatForReply; } set { _UseOLDefaultFormatForReply = value; } }
        public bool EnableSetLastDatesOnSaving { get { return _EnableSetLastDatesOnSaving; } set { _EnableSetLastDatesOnSaving = value; } }
        public string Bundesland { get { return _Bundesland; } set { _Bundesland = value; } }
        /// <summary>
        /// Although it sits among the due-date settings, this flag is not part of
        /// IsDateEditDueDateControllerActive, so turning it on alone leaves the due-date editors'
        /// check off.
        /// </summary>
        public bool ActivityDueDateUsePercentage { get { return _ActivityDueDateUsePercentage; } set { _ActivityDueDateUsePercentage = value; } }
        public bool ActiviateTerminRecurrence { get { return _ActiviateTerminRecurrence; } set { _ActiviateTerminRecurrence = value; } }
        public string SigniusAPIKey { get { return _SigniusAPIKey; } set { _SigniusAPIKey = value; } }
        public bool SigniusAPIUseDemoServer { get { return _SigniusAPIUseDemoServer; } set { _SigniusAPIUseDemoServer = value; } }
        public bool SHOpenNative { get { return _SHOpenNative; } set { _SHOpenNative = value; } }
        public bool UseRDODecryptor { get { return _UseRDODecryptor; } set { _UseRDODecryptor = value; } }
        /// <summary>
        /// SigniusPositionTop and SigniusPositionLeft accept any int, negative values included.
        /// </summary>
        public int SigniusPositionTop { get { return _SigniusPositionTop; } set { _SigniusPositionTop = value; } }
        public int SigniusPositionLeft { get { return _SigniusPositionLeft; } set { _SigniusPositionLeft = value; } }
        public string ModulesCode { get { return _ModulesCode; } set { _ModulesCode = value; } }
    }
}
