using System;
using System.Threading.Tasks;
using Microsoft.VisualBasic;

namespace Elledex.Core;

public static partial class Common
{
    #region Table Managing

    public static void LoadTblAppointmentsReloadAll()
    {
        // A fill in progress is not cleared under: the full reload follows once it has ended.
        if (flagAppointmentsTableIsFilling)
        {
            Task.Run(() => { while (flagAppointmentsTableIsFilling) System.Threading.Thread.Sleep(100); LoadTblAppointmentsReloadAll(); });
            return;
        }
        // Clearing the last-refresh marker makes the next refresh treat the table as never loaded.
        TblAppointmentsLastRefresh = null;
        TblAppointments.Clear();
        LoadTblAppointments(true);
    }

    public static void LoadTblAppointments(bool allAppointments = false)
    {
        try
        {
            DateTime? minDate = null;
            // A fill already in progress makes this call a no-op, so overlapping requests are
            // dropped, not queued.
            if (flagAppointmentsTableIsFilling)
                return;
            TblAppointments.EntryIDColumn.Unique = true; // add a constraint for EntryID
            if (!allAppointments && OIConfig.AppointmentMonthsToIndex > 0)
                minDate = DateAndTime.Today.AddMonths(-OIConfig.AppointmentMonthsToIndex);
            if (TblAppointments.Rows.Count < 10)
                TblAppointmentsLastRefresh = null; // if the table has fewer than 10 appointments, we need to reload it
            // The refresh runs on a thread-pool task, so this method returns before the table is
            // filled; the fill counts as running from here, so a call meanwhile starts no second one.
            flagAppointmentsTableIsFilling = true;
            Task.Run(() => RefreshTblAppointments(minDate));
        }
        catch (Exception ex)
        {
            ex.Show("");
        }
    }

    public static void FillTerminTexteAndRecurrence(bool showWarnings = false)
    {
        var outlook = RDOExtension.CreateRDOSession(false);
        try
        {
            FillTerminTexte(outlook, showWarnings);

            FillTerminRecurrence(outlook, showWarnings);
        }
        finally
        {
            // The session is released even when filling texts or recurrence throws.
            OutlookExtension.ReleaseCom(ref outlook);
        }
    }

    #endregion
}
