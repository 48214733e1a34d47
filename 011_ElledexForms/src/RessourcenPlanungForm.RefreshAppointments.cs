/*
 * Handles the ribbon's Info and Close buttons and mirrors TerminRow records into the scheduler
 * storage. Each row is matched to an appointment through its EntryID custom field: an unmatched
 * row creates a new appointment, a matched one gets its times and subject updated. Both paths then
 * set resource, IDs and label.
 */
using System;
using System.Linq;
using Elledex.Core;

namespace Elledex.Forms
{
    public partial class RessourcenPlanungForm : DevExpress.XtraBars.Ribbon.RibbonForm
    {
        private void BarButtonItemInfo_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            FormConnector.GetInstance().ShowInfo();
        }

        private void BarButtonItemClose_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            Close();
        }

        /// <summary>
        /// Shortcut that always passes false to the overload.
        /// </summary>
        private void LoadAppointments() => LoadAppointments(false);

        private void RefreshAppointmentsFromTerminrow(dsTermin.TerminRow row)
        {
            // Rows lacking start, end, subject or EntryID are skipped, so nothing is created or
            // changed.
            if (row.IsStartNull() || row.Is_EndNull() || row.IsSubjectNull() || row.IsEntryIDNull())
                return;

            var appointment = SchedulerDataStorage1.Appointments.Items.FirstOrDefault(a =>
                (string)a.CustomFields[STR_EntryID] == row.EntryID);

            if (appointment.IsNull())
            {
                appointment = SchedulerDataStorage1.Appointments.Add(DevExpress.XtraScheduler.AppointmentType.Normal, row.Start, row._End, row.Subject);
                AddCustomFields(appointment);
                dispColl.Add(appointment);
            }
            else
            {
                appointment.Start = row.Start;
                // An end before the start becomes start plus one hour: start 10:00, end 09:00
                // gives 11:00. New appointments keep row._End unchanged.
                appointment.End = Microsoft.VisualBasic.CompilerServices.Conversions.ToDate(Microsoft.VisualBasic.Interaction.IIf(DateTime.Compare(row._End, row.Start) < 0, row.Start.AddHours(1d), row._End));
                appointment.Subject = row.Subject;
            }

            appointment.ResourceId = row.Zustaendig;
            // OITaskID is written only when present, so an existing value survives a row without
            // one.
            if (!row.IsOITaskIDNull())
                appointment.CustomFields[STR_OITaskID] = row.OITaskID;
            appointment.CustomFields[STR_EntryID] = row.EntryID;
            SetLabel(appointment);
        }
    }
}
