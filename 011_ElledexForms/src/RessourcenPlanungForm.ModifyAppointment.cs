/*
 * Keeps scheduler appointments and their Outlook items in step. The refresh button puts the
 * pending activity appointment into the scheduler, rebuilds that task's rows from the shared
 * appointment table and restarts indexing. Any appointment edited in the scheduler goes to
 * ModifyAppointment, which writes start, end, subject and the responsible resource to the Outlook
 * item through Redemption and can move it to another folder. It then updates the table row on the
 * UI thread and either opens a meeting for resending or mails the owner about the change.
 */
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraScheduler;
using Elledex.Core;
using Microsoft.VisualBasic.CompilerServices;
using Redemption;
using System;
using System.Data;
using System.Linq;
using System.Windows.Forms;

namespace Elledex.Forms;
public partial class RessourcenPlanungForm : RibbonForm
{

    #region  [ Events ]
    /// <summary>
    /// Adds the pending activity appointment to the storage and scrolls the scheduler to its start.
    /// Table rows are only reloaded while the shared table is not being filled.
    /// </summary>
    private void BarButtonItemRefresh_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
    {
        try
        {
            if (activityAppointment.IsNotNull())
            {
                SchedulerDataStorage1.Appointments.Add(activityAppointment);
                SchedulerControl1.Start = activityAppointment.Start;
                if (!Common.flagAppointmentsTableIsFilling)
                {
                    // Single quotes in the task ID are doubled so the DataTable filter expression
                    // stays valid, e.g. O'Neil becomes 'O''Neil'.
                    var appointmentRow = (dsTermin.TerminRow[])Common.TblAppointments.Select($"[OITaskID] = '{OITaskID?.Replace("'", "''")}'");
                    // The flag stays set only while the rows are copied into appointments, the
                    // same way ModifyAppointment uses it.
                    refreshingAppointment = true;
                    appointmentRow.ForEach(x => SetAppointmentFromRow(x));
                    refreshingAppointment = false;
                    SetActiveUsers(Usernames);
                }
            }

            // Indexing starts only when no appointment load is running, and the loading state is
            // cleared once the indexing task completes.
            if (!loadingAppointments)
                Indexer.StartIndexAll().ContinueWith((t) => { SetLoading(false); });
        }
        catch (Exception ex)
        {
            ex.Show();
        }
    }
    /// <summary>
    /// Stops at the first changed appointment whose entry ID IsOtherSystemAppointment reports. It
    /// warns that the item was edited in two places at once and empties the scheduler storage, so
    /// nothing after it is written back.
    /// </summary>
    private async void SchedulerDataStorage1_AppointmentsChanged(object sender, PersistentObjectsEventArgs e)
    {
        foreach (Appointment apt in e.Objects.OfType<Appointment>())
        {
            if (Elledex.Core.OutlookHelper.OutlookController.IsOtherSystemAppointment(apt.CustomFields[STR_EntryID]?.ToString()))
            {
                ControlExtension.ShowMsgBox(this, "Termin vom Outlook und Avada aus gleichzeitig bearbeitet, bitte Termin neuladen!");
                SchedulerDataStorage1.Appointments.Clear();
                return;
            }
            // A null destination folder means ModifyAppointment only updates the item in place and
            // never moves it.
            ModifyAppointment(apt, null);
            // Commits the table edits made for this appointment before the next one is handled.
            Common.TblAppointments.AcceptChanges();
        }
    }
    #endregion

    #region [ Methods ]
    /// <summary>
    /// Returns false when the written item has no entry ID or an exception is caught. It returns
    /// true otherwise, including when the Outlook item was not found.
    /// </summary>
    public bool ModifyAppointment(Appointment appointment, Elledex.Core.Configuration.Config.OutlookConfig.OLFolderConfig destFolder)
    {
        RDOMail rdoMail = null;
        RDOFolder2 rdoFolder = null;
        RDOFolder rdoParentFolder = null;
        string storeId = null;
        string parentEntryID;
        string parentStoreId;
        // The scheduler resource doubles as the responsible person stored in the VorgangZustaendig
        // property.
        object vorgangZustaendig = appointment.ResourceId;
        string entryID = appointment.CustomFields[STR_EntryID]?.ToString();
        var rdoSession = RDOExtension.CreateRDOSession(true);
        try
        {
            // entryID kann sich bei einer Änderung ändern, Moves oder so
            try
            {
                // A failure here is only logged in debug mode, and storeId stays null for the
                // lookup.
                storeId = Common.OIConfig.Outlook.GetAppointmentFolders().FirstOrDefault(x => x == Common.OIConfig.Outlook.Termin)?.StoreID;
            }
            catch (Exception ex)
            {
                ex.SaveIfDebugmodus();
            }

            rdoMail = rdoSession.GetMessageFromID(entryID, storeId);
            rdoParentFolder = (RDOFolder)rdoMail.Parent;
            parentEntryID = rdoParentFolder.EntryID;
            parentStoreId = rdoParentFolder.StoreID;
            if (rdoMail.IsNotNull())
            {
                ((dynamic)rdoMail).Start = appointment.Start;
                ((dynamic)rdoMail).End = appointment.End;
                rdoMail.Subject = appointment.Subject;
                // Moves only when a destination is given and its entry ID or store ID differs
                // from the current parent folder.
                if (destFolder.IsNotNull() && (destFolder.EntryID != parentEntryID || destFolder.StoreID != parentStoreId))
                {
                    // Subject sign and property are saved before the move, so the moved item
                    // already carries them.
                    AppointmentController.UpdateSubjectShortSign(rdoMail, Conversions.ToString(vorgangZustaendig));
                    rdoMail.SetOutlookUserProperty("VorgangZustaendig", vorgangZustaendig, rdoUserPropertyType.olText);
                    rdoMail.Save();
                    rdoFolder = (RDOFolder2)rdoSession.GetFolderFromID(destFolder.EntryID, destFolder.StoreID);
                    // The entry ID is taken before the move so it can be compared with the moved
                    // item's ID later.
                    entryID = rdoMail.EntryID;
                    RDOMail oldMail = rdoMail;
                    try
                    {
                        // Clearing rdoMail first means that if Move throws, the outer finally does
                        // not release the old item a second time.
                        rdoMail = null;
                        rdoMail = oldMail.Move((RDOFolder)rdoFolder);
                    }
                    finally
                    {
                        OutlookExtension.ReleaseCom(ref oldMail);
                    }
                }
                else
                {
                    AppointmentController.UpdateSubjectShortSign(rdoMail, Conversions.ToString(vorgangZustaendig));
                    rdoMail.SetOutlookUserProperty("VorgangZustaendig", vorgangZustaendig, rdoUserPropertyType.olText);
                    rdoMail.Save();
                    entryID = rdoMail.EntryID;
                }

                // An empty entry ID ends the method with false and skips all table updates.
                if (entryID.IsNotEmptyOrWhiteSpace())
                {
                    refreshingAppointment = true;
                    // Only a move can make these differ, because the in-place branch has just
                    // copied rdoMail.EntryID into entryID.
                    if (entryID != rdoMail.EntryID)  
                    {
                        // löschen und neu erstellen
                        var delRow = Common.TblAppointments.FirstOrDefault(x => x.EntryID == entryID);
                        if (delRow.IsNotNull())
                            Common.TblAppointments.RemoveTerminRow(delRow);
                        var newEntryID = rdoMail.EntryID; // entryID ändert sich, muss an Table übergeben werden
                        // The table and scheduler are touched through RunInUIThread because they
                        // belong to the main form's UI thread.
                        Common.MainForm.RunInUIThread(() => { SetAppointment(newEntryID, FirstStartup: false); });
                    }
                    var subject = rdoMail.Subject;

                    // Appointment-Row bearbeiten
                    Common.MainForm.RunInUIThread(() => 
                    {
                        SetAppointmentFromRow(Common.TblAppointments.Where(x => x.EntryID == entryID).FirstOrDefault());
                    } );
                    // Terminanfrage senden
                    if (((dynamic)rdoMail).MeetingStatus > 0)
                    {
                        (this).ShowMsgBox(string.Format("Bitte aktualisierte Besprechungsanfrage senden, wenn gewünscht{0}Die Besprechung wird nun geöffnet.", "\r\n".Repeat(2)));
                        RDOMail meetingMail = null;
                        try
                        {
                            try
                            {
                                meetingMail = Elledex.Core.OutlookHelper.OutlookController.GetRDOItem(rdoMail.EntryID, true, 0, null);
                                meetingMail.Display();
                            }
                            catch (Exception ex)
                            {
                                ex.Show();
                            }
                        }
                        finally
                        {
                            // The item opened for display is released even if fetching or
                            // displaying it failed.
                            OutlookExtension.ReleaseCom(ref meetingMail);
                        }
                    }
                    else
                    {
                        // Mail an Eigentümer senden
                        var termEigentuemer = Common.MDB.GetUserFromName(Conversions.ToString(appointment.ResourceId));
                        // No notice is sent when the owner is the current user or has no e-mail
                        // address.
                        if (termEigentuemer.Name != Common.Benutzer && termEigentuemer.EMail.IsNotEmptyOrWhiteSpace())
                        {
                            try
                            {
                                var mi = MailItemController.CreateOLMail();
                                mi.To = termEigentuemer.EMail;
                                // Date and time both come from Start, giving for example:
                                // Terminänderung 'Visit' (03.05.2024 - 14:00).
                                mi.Subject = string.Format("Terminänderung '{0}' ({1} - {2})", rdoMail.Subject, ((dynamic)rdoMail).Start.ToShortDateString(), ((dynamic)rdoMail).Start.ToShortTimeString());
                                // The body is lower-cased so the closing body tag can be matched,
                                // and a link to the item's entry ID is inserted just before it.
                                mi.HTMLBody = mi.HTMLBody.ToLower().Replace("</body>", string.Format("Terminänderung des folgenden Termins:<br><a href=outlook:{0}>{1}</a><o:p></o:p></span></p></body>", rdoMail.EntryID, rdoMail.Subject));
                                mi.Send();
                            }
                            catch (Exception ex)
                            {
                                ex.Show("Fehler bei der Erstellung der E-Mail-Benachrichtigung!");
                            }
                        }
                    }
                    // Refreshes the active-user view on the UI thread once the row and the
                    // notifications are handled.
                    Common.MainForm.RunInUIThread(() => { SetActiveUsers(Usernames); });
                    refreshingAppointment = false;
                }
                else
                {
                    return false;
                }
            }
            else
            {
                (this).ShowMsgBox("Der Termin konnte nicht im Outlook gefunden werden!");
            }
        }
        catch (Exception ex)
        {
            ex.Show();
            return false;
        }
        finally
        {
            // COM references are released whatever the outcome, the session last.
            OutlookExtension.ReleaseCom(ref rdoMail);
            OutlookExtension.ReleaseCom(ref rdoParentFolder);
            OutlookExtension.ReleaseCom(ref rdoFolder);
            OutlookExtension.ReleaseCom(ref rdoSession);
        }
        return true;

    }


    #endregion
}
