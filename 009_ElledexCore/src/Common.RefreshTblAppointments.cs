/*
 * Mirrors the appointments of the configured Outlook calendars into TblAppointments, keyed by
 * EntryID, through a Redemption session of its own. A run adds or rebuilds the rows of
 * appointments that are new or changed since the last successful run, then drops the rows of
 * appointments it did not meet. AppointmentsTableComplete is raised at the end, also after a
 * failure.
 */
using System;
using System.Linq;
using Redemption;

namespace Elledex.Core
{
    public static partial class Common
    {
        /// <summary>
        /// Fills the appointments table from the configured calendars: each appointment (from minDate
        /// on, when given) that changed since the last refresh gets its row anew, with its Outlook
        /// fields and the Elledex user properties (OutlookController.RefreshTblAppointments); rows of
        /// appointments no longer in the calendars go. Then the texts and recurrences are filled.
        /// </summary>
        private static void RefreshTblAppointments(DateTime? minDate)
        {
            flagAppointmentsTableIsFilling = true;
            // Taken before the scan, so an item changed during the scan is read again on the next
            // run.
            DateTime refreshStart = DateTime.Now;
            RDOSession session = null;
            try
            {
                session = RDOExtension.CreateRDOSession(false);
                var seen = new System.Collections.Generic.HashSet<string>();
                foreach (var folderConfig in OIConfig.Outlook.GetAppointmentFolders())
                {
                    RDOFolder folder;
                    // A folder that cannot be opened is logged and skipped; its appointments go
                    // unseen, so their rows are removed below.
                    try { folder = session.GetFolderFromID(folderConfig.EntryID, folderConfig.StoreID); }
                    catch (Exception ex) { ex.Save(); continue; }
                    foreach (RDOMail mail in folder.Items)
                    {
                        if (!(mail is RDOAppointmentItem appointment)) continue;
                        // Items that end before minDate are neither read nor marked seen; the
                        // removal step below spares such rows.
                        if (minDate.HasValue && appointment.End < minDate.Value) continue;
                        seen.Add(appointment.EntryID);
                        var existing = TblAppointments.FirstOrDefault(r => r.EntryID == appointment.EntryID);
                        // With a last refresh at 10:00, an item modified at 09:30 keeps its row
                        // and one modified at 10:05 is rebuilt; new items and a first run (no last
                        // refresh) always build a row.
                        if (existing != null && TblAppointmentsLastRefresh.HasValue && appointment.LastModificationTime < TblAppointmentsLastRefresh.Value)
                            continue;
                        var row = TblAppointments.NewTerminRow();
                        // The user properties first: the Outlook fields below then win over a
                        // property of the same name (a TimeSpan column without one reads as zero).
                        OutlookHelper.OutlookController.RefreshTblAppointments(appointment.EntryID, row);
                        row.EntryID = appointment.EntryID;
                        row.StoreID = folderConfig.StoreID;
                        row.FolderEntryId = folderConfig.EntryID;
                        row.FolderPathName = folder.FolderPath;
                        row.Subject = appointment.Subject;
                        row.Location = appointment.Location;
                        row.Categories = appointment.Categories;
                        row.Start = appointment.Start;
                        row._End = appointment.End;
                        row.Duration = appointment.End - appointment.Start;
                        row.DurationMinutes = appointment.Duration;
                        row.AllDayEvent = appointment.AllDayEvent;
                        row.BusyStatus = (int)appointment.BusyStatus;
                        row.IsRecurring = appointment.IsRecurring;
                        row.HatRecurrenceState = appointment.IsRecurring;
                        row.FullLoaded = false;
                        row.Error = eOLApItemLoaded.Loaded;
                        row.IsMarkedForDeletion = false;
                        // The row is built outside the lock, and the old and new row are swapped
                        // in one locked step.
                        lock (TblAppointments)
                        {
                            if (existing != null) TblAppointments.RemoveTerminRow(existing);
                            TblAppointments.AddTerminRow(row);
                        }
                    }
                }
                // With minDate 1 January, an unseen row ending 5 January goes and one ending 15
                // December stays; ToList lets the loop remove rows from the table it reads.
                lock (TblAppointments)
                    foreach (var gone in TblAppointments.Where(r => !seen.Contains(r.EntryID) && (!minDate.HasValue || r.IsNull("End") || r._End >= minDate.Value)).ToList())
                        TblAppointments.RemoveTerminRow(gone);
                TblAppointments.AcceptChanges();
                // Set only on success, so after a failure the next run reads the same changes
                // again.
                TblAppointmentsLastRefresh = refreshStart;
                FillTerminTexteAndRecurrence();
            }
            catch (Exception ex)
            {
                ex.Save();
            }
            finally
            {
                OutlookExtension.ReleaseCom(ref session);
                // Cleared before the event, so handlers see the fill as ended.
                flagAppointmentsTableIsFilling = false;
                AppointmentsTableComplete?.Invoke(null, EventArgs.Empty);
            }
        }
    }
}
