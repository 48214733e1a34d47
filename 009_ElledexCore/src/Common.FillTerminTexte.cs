/*
 * Loads the body text of each indexed appointment row from Outlook through a Redemption session
 * and reports progress through Indexer. Each distinct EntryID is looked up in the store of the
 * appointment folder whose StoreID matches the row's. If that fails, every configured folder's
 * store is tried in turn. Afterwards, rows whose folder could not be resolved get a marker prefix,
 * and the user may be offered a copy of the error log.
 */
using System;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using TagTypes = Redemption.TagTypes;

namespace Elledex.Core {

public static partial class Common {

	/// <summary>Marks an appointment text that could not be read from its folder (check the folder).</summary>
	private const string CHKDWStr = " Ordner prüfen";

	private static void FillTerminTexte( Redemption.RDOSession session, bool showWarnings = false ) {
		try {

			Indexer.OnNextCurrentAppointmentFolderPath( "Termintexte werden geladen" );
			Indexer.OnNextCurrentFolderPath( "Termintexte werden geladen" );

			// Duplicate EntryIDs are collapsed, so the count below is also the total for the
			// progress steps.
			string[] ids = (string[])((from dsTermin.TerminRow row in TblAppointments
									   select row.EntryID).Distinct()).ToArray();
			Indexer.OnNextCurrentFolderItemsCount( ids.Count() );

			var folders = Common.OIConfig.Outlook.GetAppointmentFolders();
			int i = 0;
			var DASLPath = RDOExtension.GetDASLProp( "TerminText", TagTypes.TypeUnicode );

			foreach (string id in ids) {
				dsTermin.TerminRow appointment = null;
				Redemption.RDOMail mail = default;
				try {
					// Only the first row with this EntryID is taken, so only that row receives the
					// text.
					appointment = (from dsTermin.TerminRow row in TblAppointments
									   where row.EntryID == id
									   select row).FirstOrDefault( );
					bool errorOccurred = false;
					var folder =( from fdr in folders
						   where fdr.StoreID == appointment.StoreID
						   select fdr).FirstOrDefault( );
					string SID = folder?.StoreID;
					if ( SID.IsNotEmpty( ) ) {
						try {
							mail = session.GetMessageFromID( appointment.EntryID,
															  SID );
						} catch (Exception) {
							errorOccurred = true;
						}
					} else
						errorOccurred = true;

					// With a debugger attached, the fallback search over all stores is skipped.
					if ( Debugger.IsAttached ) errorOccurred = false;

					if ( errorOccurred ) {
						foreach (var folderItem in folders) {
							try {
								mail = session.GetMessageFromID( appointment.EntryID,
																 folderItem.StoreID );
								if ( mail.IsNotNull( ) ) break;
							} catch (Exception) {
							}
						}
					}
					if ( mail.IsNotNull( ) ) {
						appointment.TerminText = mail.GetFieldValueString( DASLPath );
						// A recurring appointment gets its text but stays FullLoaded = false.
						appointment.FullLoaded = appointment.IsRecurring == false;
					}
				} catch (Exception ex) {
					if ( appointment.IsNotNull( ) )
						MiscellaneousExtension.WriteLogEntry( ex.Message, "Index Termine (Text) Fehler: Ordner :  {0} - Betreff:{1} - EntryID:{2}".FormatWith( appointment.FolderPathName, appointment.Subject, appointment.EntryID ), "logAppointmentTXT" );
					else
						MiscellaneousExtension.WriteLogEntry( ex.Message, "Index Termine (Text) Fehler: EntryID:{0}".FormatWith( id ), "logAppointmentTXT" );
				} finally {
					// Runs for every id, even after an error, so the step counter reaches
					// ids.Length and each mail COM object is released.
					i++;
					Indexer.OnNextCurrentStep( i );
					OutlookExtension.ReleaseCom( ref mail );
				}
			}

			if ( !Debugger.IsAttached ) {
				if ( OIConfigUser.ValidateAppointmentFolders ) {
					// Selects rows with an unresolved folder ("???"), no Link and no OxElementId,
					// and prefixes their text with "??? Ordner prüfen:".
					var errbl = TblAppointments.Where( c => c.FolderPathName == "???" && c.Link == "" && c.OxElementId == 0 );

					if ( errbl.Any( ) && !IsAppClosing ) {
						errbl.ForEach( c => c.TerminText = $"???{CHKDWStr}:" + c.TerminText );
						if ( showWarnings )
							if ( ($"Es konnten nicht alle Termintexte eingelesen werden." +
								$"{"\r\n".Repeat( 2 )}" +
								$"Zur Zeit betroffen {errbl.Count( )} Termin(e)" +
								$"{"\r\n".Repeat( 2 )}" +
								$"Ein lokales Log der betroffenen Termine wurde erstellt.{"\r\n".Repeat( 2 )}" +
								$"Soll das Log nun geöffnet werden?").ShowMsgBox( MessageBoxButtons.YesNo, MessageBoxIcon.Warning ) == DialogResult.Yes ) {
								try {
									// The log is copied to a temp .txt file so the associated
									// editor opens a copy and not the live log.
									string temp = Path.ChangeExtension( Path.GetTempFileName( ), "txt" );
									File.Copy( Path.Combine( GetLocalPath( "log" ), "logAppointmentTXT.log" ), temp );
									Process.Start( temp );
								} catch (Exception ex) {
									ex.Show( "Es gab ein Problem beim Öffnen des Logs. Bitte wenden Sie sich an Ihren Administrator!" );
								}
							}
					}
				}
			}
		} finally {
			// Completion is signalled even if loading throws.
			Indexer.OnNextCurrentFolderCompleted( "" );
		}
    }
}

}
