using Elledex.Core.Configuration;
using Elledex.Enums;
using Microsoft.VisualBasic;
using Redemption;
using System;
using System.Data;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Windows.Forms;

namespace Elledex.Core
{

    public static partial class Common
    {

        /// <summary>
        /// FillTerminRecurrence
        /// </summary>
        /// <param name="session">Session</param>
        private static void FillTerminRecurrence(RDOSession session, bool showWarnings = false)
        {
            // Wenn Serienterminindex aktiviert ist
            if (OIConfig.ActiviateTerminRecurrence)
            {
                // There is no catch here. Errors outside the per-series handling and the merge
                // reach the caller, after the progress reset in finally.
                try
                {
                    // Indexvariablen zurücksetzen
                    Indexer.OnNextCurrentAppointmentFolderPath("Serientermine werden geladen");
                    // Both progress calls are reset together in the finally block below.
                    Indexer.OnNextCurrentFolderPath("Serientermine werden geladen");

                    // EntryIDs der Serientermine ermitteln
                    var t = Common.TblAppointments.Where(r => r.HatRecurrenceState).Distinct().Select(r => r.EntryID, true).ToArray();
                    // The item count drives the progress display. OnNextCurrentStep below reports
                    // one step per EntryID, whether it succeeded or not.
                    Indexer.OnNextCurrentFolderItemsCount(t.Count());

                    // das Datum generieren, ab dem die Termine instanziert werden sollen
                    var fromDate = DateAndTime.Now.Date.AddMonths((OIConfig.AppointmentMonthsToIndex) * -1);

                    // das Datum generieren, bis zu dem die Termine instanziert werden sollen
                    var untilDate = DateAndTime.Now.Date.AddYears(3);

                    // Terminordner abrufen
                    var apFolders = OIConfig.Outlook.GetAppointmentFolders();

                    // aktuelle Iteration auf 0 stellen
                    var i = 0;

                    // temporäre Tabelle generieren, um Index zu speichern
                    var tblTerminEntriesRecurrenceMaster = new dsTermin.TerminDataTable();

                    // Master-Serie instanzieren und Einträge nacheinander mit dem Suffix #n instanzieren und in die temp. Tabelle speichern
                    foreach (var masterItemEntryID in t)
                    {
                        // Declared outside the try so that the catch can write the subject and
                        // folder of the failing master to the series log.
                        dsTermin.TerminRow a = null;

                        // Termin suchen, um Serienmaster abzurufen
                        Redemption.RDOAppointmentItem oAppSeriesMaster = null;

                        // A failure for one master is logged and the loop goes on with the next
                        // one; it never stops the whole run.
                        try
                        {
                            // If no row matches, a stays null. The StoreID access below then
                            // throws, and the outer catch logs only the EntryID.
                            a = Common.TblAppointments.Where(r => r.EntryID.Equals(masterItemEntryID)).FirstOrDefault();

                            // Merker Master vorhanden
                            var searchOtherFolders = false;

                            // Looks for the folder in the store the index row was read from. If
                            // none matches, localstoreId is null and all folders are searched.
                            var activeApFolder = apFolders.FirstOrDefault(r => r.StoreID.Equals(a.StoreID));
                            // hole von lokalem Konto

                            var localstoreId = activeApFolder?.StoreID;

                            // IsNotEmpty also covers the null from a missing folder.
                            if (localstoreId.IsNotEmpty())
                            {
                                // If opening from the matching store fails, the search falls back
                                // to all folders below.
                                try
                                {
                                    // rufe direkt in lokalem Konto ab
                                    oAppSeriesMaster = (RDOAppointmentItem)session.GetMessageFromID(a.EntryID, localstoreId);
                                }
                                catch (Exception ex)
                                {
                                    // Lokales Konto nicht auffindbar (Konto gelöscht, umbenannt) - Weiteres Konto versuchen
                                    searchOtherFolders = true;
                                }
                            }
                            else
                            {
                                // kein lokales Konto - weitere Konten durchsuchen
                                searchOtherFolders = true;
                            }

                            // Im Debugger keine weiteren Konten durchsuchen
                            if (Debugger.IsAttached)
                            {
                                // nichts tun, da für die Ausführung in der IDE der Exceptionhandler nicht wirken kann
                                searchOtherFolders = false;
                            }

                            // Each folder is tried in list order. A failure in one store is
                            // ignored so the next store can be tried. The first non-null item
                            // wins.
                            if (searchOtherFolders)
                            {
                                // direkt in Offlinekonto abrufen
                                foreach (var apFolder in apFolders)
                                {
                                    try
                                    {
                                        // GetMessageFromID is asked for each store with the same
                                        // EntryID, so the first store that knows the entry
                                        // supplies the master.
                                        oAppSeriesMaster = (RDOAppointmentItem)session.GetMessageFromID(a.EntryID, apFolder.StoreID);

                                        // eintrag found
                                        if (oAppSeriesMaster.IsNotNull())
                                            break;
                                    }
                                    catch (Exception ex)
                                    {
                                        // Fehler - nächstes Konto versuchen
                                        ex.ToString();
                                    }
                                }
                            }

                            // Falls Master gefunden werden konnte, Serie anhand der Pattern instanzieren
                            if (oAppSeriesMaster.IsNotNull())
                            {
                                // Serienmuster abrufen
                                var oPatternMaster = oAppSeriesMaster.GetRecurrencePattern();

                                // Iteration im Maximalbereich
                                var j = 1;

                                // Iterationsschleifenstopper
                                var PatternLoopFin = false;

                                // Über Termine in der Serie (Maximal 1000 zur Zeit)
                                while (!PatternLoopFin && (j <= 1000))
                                {
                                    // Iteration hochzählen
                                    j = j + 1;
                                    // The first occurrence requested is number 2, because j is
                                    // incremented before GetOccurrence.
                                    try
                                    {
                                        // Serienterminobjekt anhand der Iteration abrufen
                                        var oTmp = oPatternMaster.GetOccurrence(j);

                                        // der Termin ist Instanziert
                                        if (oTmp.IsNotNull())
                                        {
                                            // Überprüfen, dass das Terminende nicht vor dem Iterationsstartdatum liegt
                                            if (DateTime.Compare(oTmp.End.Date, fromDate.Date) >= 0)
                                            {
                                                // Überprüfen, dass der Terminstart nicht nach dem Iterationsenddatum liegt
                                                if (DateTime.Compare(oTmp.Start.Date, untilDate.Date) <= 0)
                                                {
                                                    // Überprüfen, dass der Terminstart nicht nach dem Serienende liegt oder die Serie kein Ende hat
                                                    if (DateTime.Compare(oTmp.Start.Date, oPatternMaster.EndTime.Date) <= 0 || oPatternMaster.NoEndDate)
                                                    {
                                                        // Only occurrences that end on or after fromDate, start on
                                                        // or before untilDate, and start no later than the series
                                                        // end (or belong to a series without end date) reach
                                                        // this point; every other occurrence skips to the untilDate
                                                        // check below.
                                                        var Termin = tblTerminEntriesRecurrenceMaster.NewTerminRow();

                                                        // Felder nacheinander kopieren (-> _ im Feldnamen entfernen, und vom Übertragungsfield wieder zurückkopieren)
                                                        foreach (DataColumn Spalte in a.Table.Columns)
                                                        {
                                                            // The column name has underscores removed on both
                                                            // sides, so a column such as "_End" is read and
                                                            // written as "End". The row gets all fields of the
                                                            // master row; start and end are then overwritten per
                                                            // occurrence.
                                                            Termin[Spalte.ColumnName.Replace("_", "")] = a[Spalte.ColumnName.Replace("_", "")];
                                                        }

                                                        // Datum aus Serientermin zuweisen
                                                        Termin.Start = oTmp.Start;
                                                        // For an all-day occurrence the end is moved back
                                                        // one minute below, so an event ending at midnight
                                                        // stays on its own day (e.g. end 2.1. 00:00 becomes
                                                        // 1.1. 23:59).
                                                        Termin._End = oTmp.End;

                                                        // als vollständig geladen markieren
                                                        Termin.FullLoaded = true;

                                                        // All Day Events dürfen niemals am folgetag eintragen, daher nach -1 min setzen
                                                        if (Termin.AllDayEvent)
                                                            Termin._End = Termin._End.AddMinutes(-1);

                                                        // EntryID anpassen, um Duplikaterstellung zu erlauben  - neuer Termin in gleichem Store wird sonst abgelehnt
                                                        Termin.EntryID = Termin.EntryID + "#" + j;

                                                        // Termin speichern
                                                        tblTerminEntriesRecurrenceMaster.AddTerminRow(Termin);
                                                        // Skips the untilDate check below. This is safe because a
                                                        // row is only added when its start date is on or
                                                        // before untilDate.
                                                        continue;
                                                    }
                                                }
                                            }

                                            // The loop stops at the first occurrence whose start
                                            // date is on or after untilDate. An occurrence starting
                                            // exactly on untilDate is still added above, and then ends
                                            // the loop. Occurrences that GetOccurrence returns as
                                            // null never stop the loop, so a series with gaps runs
                                            // until j passes 1000.
                                            if (DateTime.Compare(oTmp.Start.Date, untilDate.Date) >= 0)
                                                PatternLoopFin = true;
                                        }
                                    }
                                    catch (Exception ex)
                                    {
                                        // Abbruch, so kann kein Fehler mehr zurückkommen.
                                        j = 9999;
                                        // Setting j to 9999 ends the while loop after the first
                                        // failing GetOccurrence. Occurrences already added for
                                        // this master stay in the temporary table.
                                        ex.SaveIfDebugmodus($"Termin übersprungen - EntryID: {masterItemEntryID}");
                                    }
                                }

                                // Serienmaster fertig geladen
                                a.FullLoaded = true;
                            }
                        }
                        catch (Exception ex)
                        {
                            // Fehler im Serienlog festhalten
                            if (a.IsNotNull())
                                ex.Message.WriteLogEntry("Index Termine (Serie) Fehler: Ordner :  {0} - Betreff:{1} - EntryID:{2}".FormatWith(a.FolderPathName, a.Subject, a.EntryID), "logAppointmentSerie");
                            else
                                ex.Message.WriteLogEntry("Index Termine (Serie) Fehler: EntryID:{0}".FormatWith(masterItemEntryID), "logAppointmentSerie");
                        }
                        finally
                        {
                            // Iterationszählung hochzählen
                            i = (i + 1);
                            // This runs in finally, so progress also advances for masters that
                            // failed or were not found. The COM reference is released on every
                            // path.
                            Indexer.OnNextCurrentStep(i);

                            // RDO-Objekt freigeben
                            OutlookExtension.ReleaseCom<RDOAppointmentItem>(ref oAppSeriesMaster);
                        }
                    }

                    // Index der Seriendetails in den normalen Index mergen
                    try
                    {
                        // Merge matches rows by primary key. The "#n" suffix on EntryID keeps
                        // occurrence rows from overwriting the master row or each other.
                        Common.TblAppointments.Merge(tblTerminEntriesRecurrenceMaster);
                    }
                    catch (Exception ex)
                    {
                        // Fehler versteckt melden
                        ex.Save();
                    }

                    // im Debugmodus nicht überprüfen, um Fehler schneller auffinden zu können
                    if (Debugger.IsAttached)
                    {
                        // nichts machen, aufgrund Ausführung in der IDE
                        return;
                    }

                    // Wenn die Termine geprüft werden sollen
                    if (OIConfigUser.ValidateAppointmentFolders)
                    {
                        // prüfen, ob Einträge fehlen
                        var rfailedEntries = Common.TblAppointments.Where(r => r.Error.Equals(eOLApItemLoaded.TerminNotFound));

                        // Einträge vorhanden und nicht beim Laden beendet
                        if (rfailedEntries.Any() && !IsAppClosing)
                        {
                            // betroffene Einträge protokollieren
                            rfailedEntries.ForEach(r => r.EntryID.WriteLogEntry("Termin nicht geladen: Ordner :  {0} - Betreff:{1}".FormatWith(r.FolderPathName, r.Subject), "logAppointmentSerie"));

                            // Failed entries are logged even when showWarnings is false; only the
                            // dialog depends on it.
                            if (showWarnings)
                            {
                                // Each "\r\n".Repeat(2) yields a blank line between the sentences
                                // of the message.
                                DialogResult xx = string.Format("Es konnten nicht alle Terminserien eingelesen werden.{0}Zur Zeit betroffen {1} Termin(e){2}Ein lokales Log der betroffenen Termine wurde erstellt.{3}Soll das Log nun geöffnet werden?",
                                    "\r\n".Repeat(2), rfailedEntries.Count(), "\r\n".Repeat(2), "\r\n".Repeat(2)).ShowMsgBox(MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation);

                                if (xx == DialogResult.Yes)
                                {
                                    try
                                    {
                                        // Log in temporäre Datei kopieren und öffnen
                                        var logCopy = Path.ChangeExtension(Path.GetTempFileName(), "txt");
                                        // The log is copied under a temp name with a .txt
                                        // extension. Process.Start then opens it with the handler
                                        // registered for .txt, and the log file being written is
                                        // never opened directly. The temp file from
                                        // GetTempFileName is left in place, and the copy goes
                                        // beside it.
                                        File.Copy(Path.Combine(GetLocalPath("log"), "logAppointmentSerie.log"), logCopy);
                                        Process.Start(logCopy);
                                    }
                                    catch (Exception ex)
                                    {
                                        // Any failure in copying or opening (for example, the log
                                        // does not exist yet) only shows this message; indexing is
                                        // already complete at this point.
                                        ex.Show("Es gab ein Problem beim Öffnen des Logs. Bitte wenden Sie sich an Ihren Administrator!");
                                    }
                                }
                            }
                        }
                    }
                }
                finally
                {
                    // Indesvariablen zurückstellen
                    Indexer.OnNextCurrentAppointmentFolderCompleted("TerminFullyLoaded");
                    // Runs even when the method returns early in the debugger or throws, so the
                    // progress display is always reset.
                    Indexer.OnNextCurrentFolderCompleted("");
                }
            }
        }

        /// <summary>
        /// CreateCloneFromAppointment
        /// </summary>
        /// <param name="item">Appointment</param>
        /// <returns>TerminRow</returns>
        public static dsTermin.TerminRow CreateCloneFromAppointmentRow(dsTermin.TerminRow item)
        {
            // NewRow creates a detached row with the same schema. The caller must add it to a
            // table itself; item's table is not changed.
            dsTermin.TerminRow oRet = (dsTermin.TerminRow)item.Table.NewRow();

            // Copies every column by DataColumn, including the EntryID, so adding the clone to the
            // same table breaks a primary key on EntryID.
            foreach (DataColumn dcol in item.Table.Columns)
                oRet[dcol] = item[dcol];

            // Column values are copied as they are, so reference-type values are shared with the
            // source row.
            return oRet;
        }
    }
}
