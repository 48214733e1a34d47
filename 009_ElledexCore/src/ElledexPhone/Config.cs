/*
 * Holds the phone client's settings as one serializable object. The constructor fills in defaults,
 * each public property reads or writes its private backing field with no checks, and Load and Save
 * move the whole object to and from a file through SerializationExtension. Display attributes give
 * each property a group, label and description for a generated settings editor, and
 * AutoGenerateField = false hides a property from that editor. XmlIgnore keeps the runtime-only
 * ConfigPath and UseLocalFolder out of XML output. Values read from a file are taken as they are,
 * because no setter checks ranges or nulls.
 */
using Elledex.Enums;
using System;
using System.ComponentModel.DataAnnotations;
using System.Xml.Serialization;
using PostSharp.Patterns.Diagnostics;

using AutoUpdateIntervall = Elledex.Core.Configuration.Config.AutoUpdateIntervall;

namespace Elledex.Core.ElledexPhone
{
	[Serializable()]
	public class Config
	{
		/// <summary>
		/// Backing fields. Any field the constructor does not set keeps the CLR default: null for
		/// strings, false for bools, 0 for ints, and the zero value for enums.
		/// </summary>
		private string _ConfigPath;
		private bool _UseLocalFolder;
		private string _LizenzName;
		private string _LizenzCodeV7;
		private States _OpenContact;
		private States _OpenEmail;
		private States _ShowMonitor;
		private States _OpenOIActivity;
		private States _OpenJournal;
		private States _OpenOLTask;
		private ContactsIndexTyp _ContactIndexTyp;
		private OLFolderConfig _JournalFolder;
		private bool _JournalCreate;
		private string _JournalCategorieIn;
		private string _JournalCategorieOut;
		private string _TKName;
		private string _Nebenstelle;
		private string _NumberToAddDialing;
		private string _NumberToAddDialingDisplay;
		private string _SearchNumberToRemove;
		private int _NumbersLengthToSkipSignalized;
		private int _InternNumberLength;
		private string _IPPabx;
		private string _TKNameSignalizing;
		private bool _UserCanNOTEditTKSettings;
		private int _TapiReconnectInMin;
		private AutoUpdateIntervall _AutoUpdateIntervall;
		private bool _DisableAutoUpdate;
		private string _SQLServerName;
		private string _SQLConnectionString;
		private string _SQLConnectionStringOI;
		private bool _DisableSQLFallback;
		private string _RecordingFolderPath;
		private int _DeleteRecordingsAfterXWeeks;
		private bool _DisableRecordingStop;
		private int _RecordingMonitorPegel;
		private bool _DisableRecordingDeviceCheck;
		private bool _DisableLyncStates;
		private bool _DisableAutoDialing;
		private bool _DisableUserCanCloseIP;
		private bool _DisableCallList;
		/// <summary>
		/// PostSharp's Log aspect wraps the constructor with diagnostic logging of entry and exit.
		/// </summary>
		[Log]
		public Config()
		{
			// ShowMonitor is the only one of the six States properties given a value here.
			// OpenContact, OpenEmail, OpenOIActivity, OpenJournal and OpenOLTask stay at the
			// enum's zero value.
			ShowMonitor = States.Ringing;
			ContactIndexTyp = ContactsIndexTyp.OIP;
			// Each default is a single category. The descriptions say that several categories are
			// joined with semicolons in one string.
			JournalCategorieIn = "Phone.Eingehend";
			JournalCategorieOut = "Phone.Ausgehend";
			// TKName starts as an empty, non-null string. Nebenstelle, IPPabx and the other string
			// settings not set here start as null.
			TKName = "";
			// Per its description, numbers shorter than this are not signalled. With the default
			// 2, a one-digit number is skipped and a two-digit number is shown.
			NumbersLengthToSkipSignalized = 2;
			// Per its description, numbers shorter than this do not get an area or country code
			// added. With the default 3, a two-digit extension is dialled as is.
			InternNumberLength = 3;
			// Default check interval for the TAPI connection used for outgoing dialling: every 1
			// minute.
			TapiReconnectInMin = 1;
			// Monatlich comes from the aliased enum, not from a type in this namespace.
			AutoUpdateIntervall = AutoUpdateIntervall.Monatlich;
			// Default retention is four weeks. Per its description, 0 means recordings are never
			// deleted.
			DeleteRecordingsAfterXWeeks = 4;
			// Per its description, -1 turns off the low-level warning, so a new instance does not
			// warn.
			RecordingMonitorPegel = -1;
		}
		#region "Serialisiert"
		/// <summary>
		/// Both XmlIgnore and AutoGenerateField = false apply, so the value is neither written to
		/// XML nor shown in the editor. A caller must set it again after Load.
		/// </summary>
		[XmlIgnore()]
		[Display(AutoGenerateField = false)]
		public string ConfigPath
		{
			get
			{
				return _ConfigPath;
			}

			set
			{
				_ConfigPath = value;
			}
		}

		/// <summary>
		/// Runtime-only, like ConfigPath: left out of XML output and hidden from the editor.
		/// </summary>
		[XmlIgnore()]
		[Display(AutoGenerateField = false)]
		public bool UseLocalFolder
		{
			get
			{
				return _UseLocalFolder;
			}

			set
			{
				_UseLocalFolder = value;
			}
		}

		[Display(GroupName = "Lizenz", Name = "Lizenzname")]
		public string LizenzName
		{
			get
			{
				return _LizenzName;
			}

			set
			{
				_LizenzName = value;
			}
		}

		[Display(GroupName = "Lizenz", Name = "Lizenzcode")]
		public string LizenzCodeV7
		{
			get
			{
				return _LizenzCodeV7;
			}

			set
			{
				_LizenzCodeV7 = value;
			}
		}

		/// <summary>
		/// Each States property picks the call state at which its action runs. The six properties
		/// share one display group and differ only in the action they control.
		/// </summary>
		[Display(GroupName = "Aktionen (Wann soll welche Aktion ausgeführt werden)", Name = "Kontakt öffnen", Description = "Wann soll sich ein Kontakt öffnen?")]
		public States OpenContact
		{
			get
			{
				return _OpenContact;
			}

			set
			{
				_OpenContact = value;
			}
		}

		[Display(GroupName = "Aktionen (Wann soll welche Aktion ausgeführt werden)", Name = "E-Mail öffnen", Description = "Wann soll sich eine E-Mail öffnen?")]
		public States OpenEmail
		{
			get
			{
				return _OpenEmail;
			}

			set
			{
				_OpenEmail = value;
			}
		}

		[Display(GroupName = "Aktionen (Wann soll welche Aktion ausgeführt werden)", Name = "Monitorfenster anzeigen", Description = "Wann soll das Monitorfenster angezeigt werden?")]
		public States ShowMonitor
		{
			get
			{
				return _ShowMonitor;
			}

			set
			{
				_ShowMonitor = value;
			}
		}

		[Display(GroupName = "Aktionen (Wann soll welche Aktion ausgeführt werden)", Name = "Elledex Vorgang öffnen", Description = "Wann soll sich ein Elledex Vorgang öffnen?")]
		public States OpenOIActivity
		{
			get
			{
				return _OpenOIActivity;
			}

			set
			{
				_OpenOIActivity = value;
			}
		}

		[Display(GroupName = "Aktionen (Wann soll welche Aktion ausgeführt werden)", Name = "Journal öffnen", Description = "Wann soll sich ein Journaleintrag öffnen?")]
		public States OpenJournal
		{
			get
			{
				return _OpenJournal;
			}

			set
			{
				_OpenJournal = value;
			}
		}

		[Display(GroupName = "Aktionen (Wann soll welche Aktion ausgeführt werden)", Name = "Outlook Aufgabe öffnen", Description = "Wann soll sich eine Outlook Aufgabe öffnen?")]
		public States OpenOLTask
		{
			get
			{
				return _OpenOLTask;
			}

			set
			{
				_OpenOLTask = value;
			}
		}

		/// <summary>
		/// Chooses which contacts are indexed. The constructor defaults it to OIP.
		/// </summary>
		[Display(GroupName = "Kontakte", Name = "Kontaktetyp", Description = "Welche Kontakte sollen indiziert werden?")]
		public ContactsIndexTyp ContactIndexTyp
		{
			get
			{
				return _ContactIndexTyp;
			}

			set
			{
				_ContactIndexTyp = value;
			}
		}

		/// <summary>
		/// Per the JournalCreate description, if this is not set, new journal entries go to the
		/// user's personal journal folder.
		/// </summary>
		[Display(GroupName = "Journal", Name = "Ordner (Neuanlage)", Description = "In welchem Ordner sollen Journaleinträge angelegt werden?")]
		public OLFolderConfig JournalFolder
		{
			get
			{
				return _JournalFolder;
			}

			set
			{
				_JournalFolder = value;
			}
		}

		/// <summary>
		/// Controls whether journal entries are created at all. JournalFolder and the two category
		/// strings matter only when entries are created.
		/// </summary>
		[Display(GroupName = "Journal", Name = "Journal anlegen", Description = "Journal automatisch bei Telefonaten anlegen. (Wenn kein Journalordner hinterlegt ist wird dieser in dem persönlichem Journalordner angelegt.)")]
		public bool JournalCreate
		{
			get
			{
				return _JournalCreate;
			}

			set
			{
				_JournalCreate = value;
			}
		}

		[Display(GroupName = "Journal", Name = "Kategorie (eingehend)", Description = "Welche Kategorie soll an neue Journaleinträge für eingehende Anrufe übergeben werden? (Mehrere Kategorien sind durch ein Semikolon getrennt anzugeben.)")]
		public string JournalCategorieIn
		{
			get
			{
				return _JournalCategorieIn;
			}

			set
			{
				_JournalCategorieIn = value;
			}
		}

		[Display(GroupName = "Journal", Name = "Kategorie (ausgehend)", Description = "Welche Kategorie soll an neue Journaleinträge für ausgehende übergeben werden? (Mehrere Kategorien sind durch ein Semikolon getrennt anzugeben.)")]
		public string JournalCategorieOut
		{
			get
			{
				return _JournalCategorieOut;
			}

			set
			{
				_JournalCategorieOut = value;
			}
		}

		[Display(GroupName = "Telefonanlage", Name = "TAPI (TK-Name)", Description = "Name der Telefonanlage (bspw. FRITZ!Box). Für weitere Informationen hierzu schlagen Sie bitte im Handbuch nach.")]
		public string TKName
		{
			get
			{
				return _TKName;
			}

			set
			{
				_TKName = value;
			}
		}

		/// <summary>
		/// The extension used for outgoing dialling. Per UserCanNOTEditTKSettings, users can be
		/// blocked from changing it.
		/// </summary>
		[Display(GroupName = "Telefonanlage", Name = "Nebenstelle", Description = "Welche Nebenstelle soll für die ausgehende Wahl benutzt werden?.")]
		public string Nebenstelle
		{
			get
			{
				return _Nebenstelle;
			}

			set
			{
				_Nebenstelle = value;
			}
		}

		/// <summary>
		/// Per the description, this prefix is not applied for the '#Elledex#' TAPIs, except for
		/// '#Elledex# - 3cxIP'.
		/// </summary>
		[Display(GroupName = "Telefonanlage", Name = "Führende ... hinzufügen", Description = "Wenn Ihre Telefonanlage eine Amtsnull benötigt ist diese hier einzutragen. Sie kann auch in den Telefon- & Modemoptionen des Systems hinterlegt werden. Hinweis: Diese Option gilt NICHT für '#Elledex#'-TAPIs, abgesehen von der '#Elledex# - 3cxIP'")]
		public string NumberToAddDialing
		{
			get
			{
				return _NumberToAddDialing;
			}

			set
			{
				_NumberToAddDialing = value;
			}
		}

		/// <summary>
		/// Unlike NumberToAddDialing, which is a fixed prefix, this lists prefixes the user may
		/// choose to put in front of a number before dialling.
		/// </summary>
		[Display(GroupName = "Telefonanlage", Name = "Führende ... hinzufügen können", Description = "Welche Nummern sollen optional vor die Telefonummer gesetzt werden können für die ausgehende Wahl?.")]
		public string NumberToAddDialingDisplay
		{
			get
			{
				return _NumberToAddDialingDisplay;
			}

			set
			{
				_NumberToAddDialingDisplay = value;
			}
		}

		/// <summary>
		/// Per its description, this prefix only affects contact lookup. It is removed from the
		/// signalled number before searching and never changes the number that is dialled.
		/// </summary>
		[Display(GroupName = "Telefonanlage", Name = "Führende ... entfernen", Description = "Nur für die Suche nach Kontakten relevant! Wenn Ihre Kontakte nicht gefunden werden, ist hier u.U. die von der Telefonanlage vor der eigentlichen Rufnummer signaliserte Nummer einzutragen. Dies hat keinen Einfluss auf die gewählte Nummer.")]
		public string SearchNumberToRemove
		{
			get
			{
				return _SearchNumberToRemove;
			}

			set
			{
				_SearchNumberToRemove = value;
			}
		}

		[Display(GroupName = "Telefonanlage", Name = "Min. Signaliserungslänge", Description = "Nummern die kleiner als der angegebene Wert ist werden nicht signalisiert.")]
		public int NumbersLengthToSkipSignalized
		{
			get
			{
				return _NumbersLengthToSkipSignalized;
			}

			set
			{
				_NumbersLengthToSkipSignalized = value;
			}
		}

		[Display(GroupName = "Telefonanlage", Name = "Interne Rufnummernlänge", Description = "Nummern die kleiner als der angegebene Wert ist werden nicht automatisch um Orts- \\ Ländervorwahl ergänzt.")]
		public int InternNumberLength
		{
			get
			{
				return _InternNumberLength;
			}

			set
			{
				_InternNumberLength = value;
			}
		}

		[Display(GroupName = "Telefonanlage", Name = "IP", Description = "IP-Adresse der Telefonanlage (meist nicht erforderlich)")]
		public string IPPabx
		{
			get
			{
				return _IPPabx;
			}

			set
			{
				_IPPabx = value;
			}
		}

		/// <summary>
		/// Per its description, once this is set, only the systems named here can be chosen in the
		/// dialling helper.
		/// </summary>
		[Display(GroupName = "Telefonanlage", Name = "Weitere Signaliserungen", Description = "Name der Telefonanlage(n) (bspw. FRITZ!Box) die zusätzlich signalisert werden sollen. Für weitere Informationen hierzu schlagen Sie bitte im Handbuch nach. Hinweis: Wurde hier eine Auswahl getroffen sind nur diese in der Wahlhilfe auswählbar")]
		public string TKNameSignalizing
		{
			get
			{
				return _TKNameSignalizing;
			}

			set
			{
				_TKNameSignalizing = value;
			}
		}

		/// <summary>
		/// The name is negated, so true means locked. Per its description, the lock covers TKName,
		/// InternNumberLength and Nebenstelle.
		/// </summary>
		[Display(GroupName = "Telefonanlage", Name = "Veränderungen durch Benutzer sperren", Description = "Vorgaben dürfen durch die Benutzer NICHT verändert werden. (Gilt für die Einstellungen des TK-Namens, der Internen Rufnummernlänge und der Nebenstelle)")]
		public bool UserCanNOTEditTKSettings
		{
			get
			{
				return _UserCanNOTEditTKSettings;
			}

			set
			{
				_UserCanNOTEditTKSettings = value;
			}
		}

		[Display(GroupName = "Telefonanlage", Name = "Neu verbinden (in min) ", Description = "Die Verbindung zur TAPI für die ausgehende Wahl wird alle x Minuten neu geprüft.")]
		public int TapiReconnectInMin
		{
			get
			{
				return _TapiReconnectInMin;
			}

			set
			{
				_TapiReconnectInMin = value;
			}
		}

		[Display(GroupName = "Autoupdate", Name = "Autoupdate Intervall", Description = "Wie oft soll auf neue Versionen geprüft werden?")]
		public AutoUpdateIntervall AutoUpdateIntervall
		{
			get
			{
				return _AutoUpdateIntervall;
			}

			set
			{
				_AutoUpdateIntervall = value;
			}
		}

		[Display(GroupName = "Autoupdate", Name = "Autoupdate deaktivieren", Description = "Nicht automatisch nach neuen Versionen suchen.")]
		public bool DisableAutoUpdate
		{
			get
			{
				return _DisableAutoUpdate;
			}

			set
			{
				_DisableAutoUpdate = value;
			}
		}

		[Display(GroupName = "Index - SQL Server", Name = "SQL Server", Description = "SQL Server Name auf dem die Indexdatenbank erstellt werden soll.")]
		public string SQLServerName
		{
			get
			{
				return _SQLServerName;
			}

			set
			{
				_SQLServerName = value;
			}
		}

		[Display(GroupName = "Index - SQL Server", Name = "SQL ConnectionString", Description = "SQL Server ConnectionString mit dem die Indexdatenbank erstellt werden soll.")]
		public string SQLConnectionString
		{
			get
			{
				return _SQLConnectionString;
			}

			set
			{
				_SQLConnectionString = value;
			}
		}

		/// <summary>
		/// Hidden from the editor but not XmlIgnore'd, so it is still serialized with the other
		/// settings.
		/// </summary>
		[Display(AutoGenerateField = false)]
		public string SQLConnectionStringOI
		{
			get
			{
				return _SQLConnectionStringOI;
			}

			set
			{
				_SQLConnectionStringOI = value;
			}
		}

		/// <summary>
		/// It has a group, name and description, but AutoGenerateField = false still keeps it out
		/// of the generated editor. It can only be set in the file or in code.
		/// </summary>
		[Display(AutoGenerateField = false, GroupName = "Index - SQL Server", Name = "SQL Fallback deaktivieren", Description = "SQL Fallback bei Nicht-Erreichbarkeit des SQL Servers deaktivieren.")]
		public bool DisableSQLFallback
		{
			get
			{
				return _DisableSQLFallback;
			}

			set
			{
				_DisableSQLFallback = value;
			}
		}

		/// <summary>
		/// Per its description, when this is empty, recordings go to an Elledex Phone folder under
		/// the user's Music folder. A path containing a $ is not shown to the user.
		/// </summary>
		[Display(GroupName = "Aufnahmen", Name = "Ordner (Neuanlage)", Description = "Speicherort, an dem Aufnahmen gespeichert werden sollen. Standardmäßig wird im eigenem Musik-Ordner\\Elledex Phone abgelegt. Hinweis: Enthält der Ordner ein $-Zeichen wird dieser dem Benutzer nicht angezeigt.")]
		public string RecordingFolderPath
		{
			get
			{
				return _RecordingFolderPath;
			}

			set
			{
				_RecordingFolderPath = value;
			}
		}

		/// <summary>
		/// Retention is counted in weeks. The constructor default is 4, and 0 keeps recordings
		/// forever.
		/// </summary>
		[Display(GroupName = "Aufnahmen", Name = "Nach X Wochen löschen", Description = "Aufnahmen nach der angegebenen Anzahl von Wochen löschen. Hinweis: Sollen die Aufnahmen nicht gelöscht werden geben Sie '0' ein.")]
		public int DeleteRecordingsAfterXWeeks
		{
			get
			{
				return _DeleteRecordingsAfterXWeeks;
			}

			set
			{
				_DeleteRecordingsAfterXWeeks = value;
			}
		}

		[Display(GroupName = "Aufnahmen", Name = "Stop deaktivieren", Description = "Aufnahmen dürfen nur mit Beenden des Gespräches beendet werden.")]
		public bool DisableRecordingStop
		{
			get
			{
				return _DisableRecordingStop;
			}

			set
			{
				_DisableRecordingStop = value;
			}
		}

		/// <summary>
		/// A threshold for both input and output devices, checked for 15 seconds after the call
		/// starts. Per its description, it only raises a warning and never stops the recording. -1
		/// turns the check off, and an administrator value other than 0 is binding for users.
		/// </summary>
		[Display(GroupName = "Aufnahmen", Name = "Monitorpegel", Description = "Monitorpegel der Aufnahme. Sollte während der Aufnahme der Pegel auf beiden Geräten (Ein-/Ausgang) für 15 Sekunden nach Gesprächsbeginn unter diesen Schwellenwert fallen erscheint eine Warnmeldung. Hinweis: Die Aufnahme wird NICHT abgebrochen. Zur Deaktivierung dieser Funktion geben Sie '-1' an. Hinweis Administrator: Eine Vorauswahl außer 0 ist für den Benutzer bindend.")]
		public int RecordingMonitorPegel
		{
			get
			{
				return _RecordingMonitorPegel;
			}

			set
			{
				_RecordingMonitorPegel = value;
			}
		}

		[Display(GroupName = "Aufnahmen", Name = "Prüfung deaktivieren", Description = "Deaktiviert die Prüfung zu Beginn eier Aufnamhe / Start von Elledex Phone, ob alle Aufnahmegeräte korrekt angeschlossen sind.")]
		public bool DisableRecordingDeviceCheck
		{
			get
			{
				return _DisableRecordingDeviceCheck;
			}

			set
			{
				_DisableRecordingDeviceCheck = value;
			}
		}

		/// <summary>
		/// The property name says Lync, but its label says Skype. It stops the presence status from
		/// being set when a call is answered.
		/// </summary>
		[Display(GroupName = "Sonstige", Name = "Skype-Status deaktivieren", Description = "Skype-Status bei angenommenen Anrufen nicht setzen.")]
		public bool DisableLyncStates
		{
			get
			{
				return _DisableLyncStates;
			}

			set
			{
				_DisableLyncStates = value;
			}
		}

		/// <summary>
		/// Turns off automatic dialling when a call is started from Outlook.
		/// </summary>
		[Display(GroupName = "Sonstige", Name = "Automatische Wahl deaktivieren", Description = "Automatische Wahl wenn aus Outlook Elledex kommend deaktivieren.")]
		public bool DisableAutoDialing
		{
			get
			{
				return _DisableAutoDialing;
			}
			set
			{
				_DisableAutoDialing = value;
			}
		}

		/// <summary>
		/// When true, per its description, the user cannot close Elledex Phone.
		/// </summary>
		[Display(GroupName = "Sonstige", Name = "Beenden deaktivieren", Description = "Elledex Phone kann durch den Benutzer nicht beendet werden.")]
		public bool DisableUserCanCloseIP
		{
			get
			{
				return _DisableUserCanCloseIP;
			}

			set
			{
				_DisableUserCanCloseIP = value;
			}
		}

		[Display(GroupName = "Sonstige", Name = "Anrufliste deaktivieren", Description = "Die Anrufliste loggt keine Anrufe mehr und ist nicht direkt aufrufbar.")]
		public bool DisableCallList
		{
			get
			{
				return _DisableCallList;
			}

			set
			{
				_DisableCallList = value;
			}
		}
		#endregion "Serialisiert"

		/// <summary>
		/// Logged by the same PostSharp aspect as the constructor.
		/// </summary>
		[Log]
		public static Config Load(string path)
		{
			// Whatever SerializationExtension.LoadFromFile builds from the file is returned
			// unchanged. ConfigPath and UseLocalFolder are not filled in here, so callers that
			// rely on them must set them afterwards.
			Config l =  SerializationExtension.LoadFromFile<Config>(path);
			return l;
		}

		/// <summary>
		/// Writes to the path that is passed in, not to ConfigPath, so ConfigPath has no effect on
		/// where the file goes.
		/// </summary>
		[Log]
		public void Save(string path)
		{
			// SaveToFile is called as an extension method on this instance, which writes every
			// serialized property, including SQLConnectionStringOI and DisableSQLFallback even
			// though the editor hides them.
			this.SaveToFile(path);
		}
	}
}
