using Elledex.Core.Configuration;
using Elledex.Enums;
using PGK.Extensions;
using PostSharp.Patterns.Diagnostics;
using System;
using System.Collections.Generic;
using System.Linq;

namespace Elledex.Core.Configuration
{
    //Diese Klasse schiebt die Einstellungen des Programmes Kontakte 32 in eine Klasse
    //inkl. XML serialization
    public partial class Config
    {
        /// <summary>
        /// Filtert alle Outlook-Tasks-Ordner, die in den Kontakt-Einstellungen
        /// ausgewählt wurden
        /// </summary>
        public IEnumerable<OutlookConfig.OLFolderConfig> GetWorkingTaskFolders()
        {
            // Where and OrderBy run lazily, so the filter and sort are applied each time the
            // result is enumerated. Folder settings changed after this call still show up in a
            // later enumeration. A folder counts only if its Folder is set and FilterDateTypeDone
            // is true. OrderBy is stable, so folders with equal display names keep the order
            // GetTaskFolders gave them.
            var retVal = Outlook.GetTaskFolders()
                .Where(s => s.Folder != null && s.FilterDateTypeDone)
                .OrderBy(f => f.FolderDisplayName);

            // The declared type hides the IOrderedEnumerable, so without a cast a caller cannot
            // add a secondary sort with ThenBy and has to sort again.
            return retVal;
        }

        /// <summary>
        /// Filtert alle Outlook-Kontakt-Ordner, die in den Kontakt-Einstellungen
        /// ausgewählt wurden
        /// </summary>
        public IEnumerable<OutlookConfig.OLFolderConfig> GetWorkingContactFolders()
        {
            // Same rule as for task folders: Folder must be non-null and FilterDateTypeDone true,
            // sorted by FolderDisplayName. The query is deferred, so each enumeration filters the
            // contact folder list again as it then stands.
            var retVal = Outlook.GetContactFolders()
                .Where(s => s.Folder != null && s.FilterDateTypeDone)
                .OrderBy(f => f.FolderDisplayName);

            return retVal;
        }

        /// <summary>
        /// Filtert alle Outlook-Kalender-Ordner, die in den Kontakt-Einstellungen
        /// ausgewählt wurden
        /// </summary>
        public IEnumerable<OutlookConfig.OLFolderConfig> GetWorkingAppointmentFolders()
        {
            // Same filter and sort for calendar folders. If GetAppointmentFolders returns null,
            // Where throws ArgumentNullException at once; an empty list gives an empty sequence.
            var retVal = Outlook.GetAppointmentFolders()
                .Where(s => s.Folder != null && s.FilterDateTypeDone)
                .OrderBy(f => f.FolderDisplayName);

            return retVal;
        }

        /// <summary>
        /// Seite nach Programmstart
        /// </summary>
        public UserPageOptions UserPage { get { return _UserPage; } set { _UserPage = value; } }

        public string CategoriesSplitter { get { return _CategoriesSplitter; } set { _CategoriesSplitter = value; } }

        public bool DeleteMail { get { return _DeleteMail; } set { _DeleteMail = value; } }

        public bool ModifyEntryAllUsers { get { return _ModifyEntryAllUsers; } set { _ModifyEntryAllUsers = value; } }

        public string LizenzName { get { return _LizenzName; } set { _LizenzName = value; } }

        public string LizenzCode { get { return _LizenzCode; } set { _LizenzCode = value; } }

        public string LizenzCodeV10 { get { return _LizenzCodeV10; } set { _LizenzCodeV10 = value; } }

        public string LizenzCodeV11 { get { return _LizenzCodeV11; } set { _LizenzCodeV11 = value; } }

        public string LizenzCodeV12 { get { return _LizenzCodeV12; } set { _LizenzCodeV12 = value; } }

        public string LizenzCodeV13 { get { return _LizenzCodeV13; } set { _LizenzCodeV13 = value; } }

        /// <summary>
        /// The licence is the maker's own internal one (licence name "FS Intern"), which shows internal
        /// tools and logging; like the customer names checked elsewhere it is no licence check.
        /// </summary>

        /// <summary>
        /// Pfad der MDB
        /// </summary>
        public string MDBPath { get { return _MDBPath; } set { _MDBPath = value; } }

        /// <summary>
        /// Pfad der MDB, wenn man diese lokal ausserhalb einer Netzwerkumgebung verwendet
        /// </summary>
        public string MDBPathLocal { get { return _MDBPathLocal; } set { _MDBPathLocal = value; } }

        /// <summary>
        /// Pfad der MDB, wenn man diese in einer Multiuserumgebung nutzt. Die MasterMDB hat
        /// alle persistierenden Werte (User, Categories usw.)
        /// </summary>
        public string MasterDataPath
        {
            // Plain pass-through like the other properties here: null, empty or malformed paths
            // are stored as given, so any check has to happen where the path is used.
            get { return _MasterDataPath; }
            set { _MasterDataPath = value; }
        }

        /// <summary>
        /// Warum auch immer: Nach einem Update neuer Mailtitel wurde nach "Neue Aktivität"
        /// noch "Re:" angefügt. Übrigens nur bei ein und dem selben Programmstart. Nach
        /// einem Neustart passiert dieses nicht. Und ich denke, es ist auch nicht unbedingt
        /// korrekt, beispielsweise bei Details "Re:" zu setzen, obwohl die Details nicht
        /// aus einer Mail heraus entstanden sind.
        /// </summary>
        public bool DisableAutoMailTitle { get { return _DisableAutoMailTitle; } set { _DisableAutoMailTitle = value; } }

        /// <summary>
        /// Inside this class the name Outlook resolves to this property, not to the
        /// Elledex.Core.Outlook namespace, so the three folder methods call through it. If it is
        /// null they throw NullReferenceException as soon as they are called, before any
        /// enumeration.
        /// </summary>
        public OutlookConfig Outlook { get { return _Outlook; } set { _Outlook = value; } }

        public DocumentConfig Documents { get { return _Documents; } set { _Documents = value; } }

        /// <summary>
        /// Ist für die Remotenutzung innerhalb des letzten Kontakte 32 benutzt worden, liegt
        /// nun aber in Desktopsearch93 und ist damit unnötig.
        /// </summary>
        public bool SearchRemote { get { return _SearchRemote; } set { _SearchRemote = value; } }

        /// <summary>
        /// Auto Index der Dokumente für den Desktopsearch. Ist für die jew. Dokumentenordner
        /// gedacht und muß deshalb auch dort aktiviert werden ohne den Erfolg als Status-
        /// anzeige zu haben
        /// </summary>
        public bool SearchAutoIndexDocFolders { get { return _SearchAutoIndexDocFolders; } set { _SearchAutoIndexDocFolders = value; } }

        /// <summary>
        /// Ist für die Remotenutzung innerhalb des letzten Kontakte 32 benutzt worden, liegt
        /// nun aber in Desktopsearch93 und ist damit unnötig.
        /// </summary>
        public string SearchRemotePath
        {
            get { return _SearchRemotePath; }
            set { _SearchRemotePath = value; }
        }

        /// <summary>
        /// Signatur, im Outlook anzufügen
        /// </summary>
        public string Signature { get { return _Signature; } set { _Signature = value; } }

        public bool SignatureDelete { get { return _SignatureDelete; } set { _SignatureDelete = value; } }

        /// <summary>
        /// Konfiguration für den Terminplaner
        /// </summary>
        public TerminConfig Termin { get { return _Termin; } set { _Termin = value; } }

        public DisplayOptionsConfig DisplayOptions { get { return _DisplayOptions; } set { _DisplayOptions = value; } }

        public SendOptionsConfig SendOptions { get { return _SendOptions; } set { _SendOptions = value; } }

        /// <summary>
        /// In diesem Fall wird an Nachrichten darf man nicht einlesen die
        /// Mailadresse von Elledex angehängt. Eingelesene Nachrichten auf
        /// der Elledex-Liste dürfen an diese Adresse verschickt werden.
        /// </summary>
        public string SupportMailAdresse
        {
            get { return _SupportMailAdresse; }
            set { _SupportMailAdresse = value; }
        }

        /// <summary>
        /// Konfiguration für Telefone/Telefaxe
        /// </summary>
        public TelefonConfig Telefon { get { return _Telefon; } set { _Telefon = value; } }

        public AdrFeldBezAndUser AdrFeld { get { return _AdrFeld; } set { _AdrFeld = value; } }

        public ElledexTimeConfig ElledexTime { get { return _ElledexTime; } set { _ElledexTime = value; } }

        public ProcessStartConfig ProcessStartActivity { get { return _ProcessStartActivity; } set { _ProcessStartActivity = value; } }

        public ProcessStartConfig ProcessStartContact { get { return _ProcessStartContact; } set { _ProcessStartContact = value; } }

        public ProcessStartExportConfig ProcessStartExportAppointments { get { return _ProcessStartExportAppointments; } set { _ProcessStartExportAppointments = value; } }

        public string ConfigPath { get { return _ConfigPath; } set { _ConfigPath = value; } }

        public string SQLServerName { get { return _SQLServerName; } set { _SQLServerName = value; } }

        public string SQLConnectionString { get { return _SQLConnectionString; } set { _SQLConnectionString = value; } }

        public bool SendMailEmail1 { get { return _SendMailEmail1; } set { _SendMailEmail1 = value; } }

        public bool DisableCheckX400AndSMTPInIndex { get { return _DisableCheckX400AndSMTPInIndex; } set { _DisableCheckX400AndSMTPInIndex = value; } }

        /// <summary>
        /// Das Programm unterstützt nunmehr das Löschen von Aktivitäten und Details. Ist es ausgeschaltet, wird die ID
        /// der Outlook-Eintrag deshalb nicht mehr geprüft, da der sonst noch mit großem Aufwand gelöscht würde.
        /// </summary>
        public bool DisableCheckDeletedOutlookItems { get { return _DisableCheckDeletedOutlookItems; } set { _DisableCheckDeletedOutlookItems = value; } }

        /// <summary>
        /// Versteckt den Historystring in den Details
        /// </summary>
        public bool HideHistory { get { return _HideHistory; } set { _HideHistory = value; } }

        /// <summary>
        /// Ist der History versteckt, kann man in der DatailsView mit der rechten Maustaste den zugeordneten Outlook-Vorgang löschen.
        /// Mittlerweile wird auch der Elledex-Eintrag selbst gelöscht.
        /// </summary>
        public bool CanDeleteHistory { get { return _CanDeleteHistory; } set { _CanDeleteHistory = value; } }

        public bool EnableTimeImport { get { return _EnableTimeImport; } set { _EnableTimeImport = value; } }

        public bool EnableAutoUpdate { get { return _EnableAutoUpdate; } set { _EnableAutoUpdate = value; } }

        /// <summary>
        /// Nur wenn diese Tage überschritten werden, dürfen automatische Updates gezogen werden.
        /// </summary>
        public int DaysBeforCriticalAutoupdate { get { return _DaysBeforCriticalAutoupdate; } set { _DaysBeforCriticalAutoupdate = value; } }
    }
}
