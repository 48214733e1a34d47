/*
 * Creates Outlook appointment items in a folder picked from shared configuration, user settings or
 * a folder picker, and turns an activity plus a time record row into a saved time-proof
 * appointment. CreateOlAppointmentItem returns null when no folder yields an item.
 * CreateZeitnachweis calls it with zn set to true, fills in details, subject, times and a cost
 * property, and saves the item. It then records an activity entry and a report keyed by the new
 * item's EntryID. GetZNForTimerCtrl loads a time record with its company, user and received flag
 * by EntryID on a worker thread.
 */
using System;
using System.Linq;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using Elledex.Core.Configuration;
using static Elledex.Core.Configuration.Config.OutlookConfig;
using static Elledex.Core.Configuration.UserConfig;
using Elledex.Core.Items;
using Microsoft.Office.Interop.Outlook;
using static PGK.Extensions.StringExtensions;
using AppointmentItem = Microsoft.Office.Interop.Outlook.AppointmentItem;
using Exception = System.Exception;
using Task = System.Threading.Tasks.Task;

namespace Elledex.Core
{
    public partial class AppointmentController
    {
        /// <summary>
        /// The zn flag selects the time-proof paths. Every folder lookup swallows its errors, so
        /// the result is null whenever no branch manages to add an item, and callers must check it.
        /// </summary>
        public static AppointmentItem CreateOlAppointmentItem(bool zn = false)
        {
            var olAppointmentItem = (AppointmentItem)null;
            // Shared helper that resolves a folder by EntryID and StoreID and adds an item there.
            // On any failure olAppointmentItem keeps its previous value, and the folder's COM
            // reference is released either way.
            FolderAction<OLFolderConfig> addToFolder = folderConfig =>
            {
                Microsoft.Office.Interop.Outlook.Folder configFolder = null;
                try
                {
                    configFolder = (Microsoft.Office.Interop.Outlook.Folder)Common.OutlookInstance.Session.GetFolderFromID(folderConfig.EntryID, folderConfig.StoreID);
                    olAppointmentItem = (AppointmentItem)configFolder.Items.Add(Missing.Value);
                }
                catch (Exception ex) {}
                finally
                {
                    OutlookExtension.ReleaseCom(ref configFolder);
                }
            };

            // The time-proof folder is used only when it is configured with both EntryID and
            // StoreID non-blank.
            if (zn && Common.OIConfig.Outlook.TerminZN.IsNotNull() &&
                Common.OIConfig.Outlook.TerminZN.EntryID.IsNotEmptyOrWhiteSpace() &&
                Common.OIConfig.Outlook.TerminZN.StoreID.IsNotEmptyOrWhiteSpace())
            {
                Microsoft.Office.Interop.Outlook.Folder folder = null;
                try
                {
                    folder = (Microsoft.Office.Interop.Outlook.Folder)Common.OutlookInstance.Session.GetFolderFromID(Common.OIConfig.Outlook.TerminZN.EntryID, Common.OIConfig.Outlook.TerminZN.StoreID);
                    // A configured folder whose path lies under Deleted Items is skipped, which
                    // leaves the item null so the fallback below applies.
                    if (!folder.FolderPath.Contains("\\Deleted Items\\")) olAppointmentItem = (AppointmentItem)folder.Items.Add(Missing.Value);
                }
                catch (Exception ex) {}
                finally
                {
                    OutlookExtension.ReleaseCom(ref folder);
                }

                // Falls back to the general appointment folder when the time-proof folder failed
                // or was skipped.
                if (olAppointmentItem.IsNull()) addToFolder(Common.OIConfig.Outlook.Termin);
            }
            else if (zn && Common.OIConfig.ElledexTime.UsePrivateCalender)
            {
                Microsoft.Office.Interop.Outlook.Folder folder = null;

                try
                {
                    // When time proofs go to the private calendar, the user's default calendar
                    // folder is used, with the same Deleted Items check and fallback.
                    folder = (Microsoft.Office.Interop.Outlook.Folder)Common.OutlookInstance.Session.GetDefaultFolder(OlDefaultFolders.olFolderCalendar);
                    if (!folder.FolderPath.Contains("\\Deleted Items\\")) olAppointmentItem = (AppointmentItem)folder.Items.Add(Missing.Value);
                }
                catch (Exception ex) {}
                finally
                {
                    OutlookExtension.ReleaseCom(ref folder);
                }

                if (olAppointmentItem.IsNull()) addToFolder(Common.OIConfig.Outlook.Termin);
            }
            else
            {
                // Without a time-proof target, the user's setting decides. GlobalSettings tries
                // the group calendar first, then the folder picker, then plain item creation.
                switch (Common.OIConfigUser.AppointmentSetting)
                {
                    case AppointmentSettings.GlobalSettings:
                        if (Common.OIConfig.Termin.GroupCalender) addToFolder(Common.OIConfig.Outlook.Termin);
                        else if (Common.OIConfig.Termin.AskForFolder)
                            addToFolder(OlFolderSelectionForm.ShowOlFolderSelectionForm(
                                OlFolderSelectionForm.OlFolderType.Appointment, false, ""));
                        else olAppointmentItem = (AppointmentItem)Common.OutlookInstance.CreateItem(OlItemType.olAppointmentItem);
                        break;
                    case AppointmentSettings.PrivateCalender:
                        olAppointmentItem = (AppointmentItem)Common.OutlookInstance.CreateItem(OlItemType.olAppointmentItem);
                        break;
                    case AppointmentSettings.DefautlFolder:
                        addToFolder(Common.OIConfigUser.AppointmentFolder);
                        break;
                    case AppointmentSettings.AskForFolder:
                        addToFolder(OlFolderSelectionForm.ShowOlFolderSelectionForm(
                            OlFolderSelectionForm.OlFolderType.Appointment, false, ""));
                        break;
                }
            }

            return olAppointmentItem;
        }

        public bool CreateZeitnachweis(ActivityItem activity, dsTermin.TerminRow zn, bool forceReport = false)
        {
            try
            {
                this.activity = activity;
                // The item is stored in the olAppointmentItem field that the later helper calls
                // work on, so this assignment must come before them.
                olAppointmentItem = CreateOlAppointmentItem(true);

                if (olAppointmentItem.IsNull()) return false;
                AddDetailsAppointment(activity.ContactItem, "Termin erstellt aus", false, true, false);
                AddProperties(activity.ContactItem, zn, false);
                var termin = olAppointmentItem;

                // For example, with short sign "AB" and subject "Review", no contact gives
                // "[AB][ZN]: Review", while a contact inserts company and name before " - Review".
                if (activity.ContactItem.IsNull())
                    termin.Subject = StringExtensions.FormatWith("[{0}][ZN]: {1}", Common.BenutzerAbs.ShortSign, zn.VorgangBetreff);
                else
                    termin.Subject = StringExtensions.FormatWith("[{0}][ZN]: {1} - {2}", Common.BenutzerAbs.ShortSign, activity.ContactItem.GetCompanyAndFullName(),
                        zn.VorgangBetreff);

                termin.Start = zn.Start;
                termin.End = zn._End;
                try
                {
                    // Any failure while adding the employee cost rate is ignored, so the
                    // appointment is still saved without it.
                    termin.UserProperties.Add("TerminKostensatzMA", OlUserPropertyType.olNumber, false).Value = Common.BenutzerAbs.CostEmployee;
                }
                catch (Exception ex) {}

                termin.ReminderSet = false;
                termin.Save();
                termin = null;

                AddActivityEntry();
                // EntryID is read after Save, so the report refers to the stored item.
                activity.CreateAppointmentReport(olAppointmentItem.EntryID, forceReport);
                return true;
            }
            catch (Exception ex)
            {
                // The message asks the user to check the new item, since it may already have been
                // saved before the failure.
                ex.Show(StringExtensions.FormatWith("Der Zeitnachweis konnt nicht ordnungsgemäß angelegt werden!{0}{0}Bitte kontrollieren Sie den soeben angelegten Zeitnachweis", "\r\n"));
            }

            return false;
        }

        public static async System.Threading.Tasks.Task<(dsTermin.TerminRow, string, string, bool)> GetZNForTimerCtrl(string entryID)
        {
            var spResult = new dsTermin.spg_GetTermknnForTimerCtrlDataTable();
            var taTermin = new taTerminzeiten();
            await Task.Run(() =>
            {
                spResult = taTermin.GetDataForTimerCtrl(entryID);
            });
            // With no matching rows the result is a null row, two empty strings and false.
            if (spResult.Rows.Count == 0) return (null, "", "", false);
            var company = spResult[0].Firma;
            var user = spResult[0].User;
            var received = spResult[0].Received;

            // Only the first row is used, even if the procedure returns several.
            return (dsTermin.TerminRow.FromRow(spResult.Rows[0]), company, user, received);
        }
    }
}
