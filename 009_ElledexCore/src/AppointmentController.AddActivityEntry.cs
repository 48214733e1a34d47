/*
 * When an Outlook appointment is saved and an activity is attached, a new outgoing appointment
 * entry is added to that activity and filled from the appointment's subject, start, entry ID, user
 * properties and location. The billing subject and description from user properties, plus the
 * location, are joined into the entry text, separated by blank lines. The appointment table may
 * then be reloaded, and AppointmentSavedEvent is raised. Failed property reads are swallowed one
 * by one, while any other failure is shown to the user. A second method passes internal or
 * external distribution lists to AddRecipients, depending on configuration.
 */
using System;
using Elledex.Core.Items;
using Microsoft.Office.Interop.Outlook;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Exception = System.Exception;
using UserProperty = Microsoft.Office.Interop.Outlook.UserProperty;

// ReSharper disable InconsistentNaming

namespace Elledex.Core
{
    public partial class AppointmentController
    {
        #region AppointmentSaved
        private void AddActivityEntry()
        {
            try
            {
                // The non-short-circuit & reads olAppointmentItem.Saved even when activity is
                // null; an entry is created only if both conditions hold.
                if (activity.IsNotNull() & olAppointmentItem.Saved)
                {
                    var ActivityEntry = activity.ActivityEntries.AddNew();
                    ActivityEntry.Direction = ActivityEntry.ActivityEntryDirectionType.ausgehend;
                    ActivityEntry.Type = ActivityEntry.ActivityEntryType.Termin;
                    ActivityEntry.User = Common.Benutzer;
                    // CreationTime is the local time of this save, while EntryDate below is the
                    // appointment's start.
                    ActivityEntry.CreationTime = DateAndTime.Now;
                    ActivityEntry.ElledexID = appointmentID;
                    ActivityEntry.EntryID = olAppointmentItem.EntryID;

                    ActivityEntry.Subject = olAppointmentItem.Subject;

                    ActivityEntry.EntryDate = olAppointmentItem.Start;

                    try
                    {
                        // If the property is absent, Find returns null and reading Value throws;
                        // the catch below swallows it and leaves OIContactID unset for the
                        // fallback further down.
                        var UserProp = olAppointmentItem.UserProperties.Find(ElledexIDs.ElledexID.OIContactID.ToString());
                        ActivityEntry.OIContactID = Conversions.ToString(UserProp.Value);
                        // ReleaseComObject takes a ref object, so the property is passed through a
                        // temporary variable and cast back afterwards.
                        var temp_ref = (object)UserProp;
                        OutlookExtension.ReleaseComObject(ref temp_ref);
                        UserProp = (UserProperty)temp_ref;
                    }
                    catch (Exception ex)
                    {
                        // Recording and at once clearing the project error discards the exception,
                        // so a missing contact ID does not stop the entry.
                        ProjectData.SetProjectError(ex);
                        ProjectData.ClearProjectError();
                    }

                    // The ID of the activity's linked contact is used when the appointment carries
                    // no usable contact ID.
                    if (ActivityEntry.OIContactID.IsEmptyOrWhiteSpace() && activity.ContactItem.IsNotNull())
                    {
                        ActivityEntry.OIContactID = activity.ContactItem.OIContactID;
                    }

                    //***************** 
                    //Termin-Angaben 
                    //***************** 
                    UserProperty customProp = null;
                    try
                    {
                        customProp = olAppointmentItem.UserProperties.Find("TerminType");
                        // Billing text is added only when TerminType holds a non-empty string; a
                        // non-string value becomes null through the as cast and is skipped.
                        if (customProp.IsNotNull() && (customProp.Value as String).IsNotEmpty())
                        {
                            // Abrechnungsbetreff aus dem Termin übernehmen
                            var UserProp = olAppointmentItem.UserProperties.Find("VorgangBetreff");
                            if (UserProp.IsNotNull())
                            {
                                var TempTerminText = UserProp.Value as String;
                                if (TempTerminText.IsNotEmpty())
                                {
                                    // Example: VorgangBetreff "Wartung" becomes
                                    // "Abrechnungsbetreff: Wartung".
                                    TempTerminText = "Abrechnungsbetreff: {0}".FormatWith(TempTerminText);
                                    if (ActivityEntry.Text.IsEmpty())
                                    {
                                        ActivityEntry.Text = TempTerminText;
                                    }
                                    else
                                    {
                                        // A new section is appended after two CRLFs, so sections
                                        // are separated by one blank line.
                                        ActivityEntry.Text = ActivityEntry.Text + "{0}{0}{1}".FormatWith("\r\n", TempTerminText);
                                    }
                                }

                                OutlookExtension.ReleaseCom(ref UserProp);
                            }

                            // Abrechnungsbeschreibung aus dem Termin übernehmen
                            UserProp = olAppointmentItem.UserProperties.Find("TerminText");
                            if (UserProp.IsNotNull())
                            {
                                var TempTerminText = UserProp.Value as String;
                                if (TempTerminText.IsNotEmpty())
                                {
                                    // Example: TerminText "2h vor Ort" becomes
                                    // "Abrechnungsbeschreibung:" followed by a CRLF and "2h vor
                                    // Ort".
                                    TempTerminText = "Abrechnungsbeschreibung:{0}{1}".FormatWith("\r\n", TempTerminText);
                                    if (ActivityEntry.Text.IsEmpty())
                                    {
                                        ActivityEntry.Text = TempTerminText;
                                    }
                                    else
                                    {
                                        ActivityEntry.Text = ActivityEntry.Text + "{0}{0}{1}".FormatWith("\r\n", TempTerminText);
                                    }
                                }

                                OutlookExtension.ReleaseCom(ref UserProp);
                            }
                        }
                    }
                    catch (Exception ex)
                    {
                        ProjectData.SetProjectError(ex);
                        ProjectData.ClearProjectError();
                    }
                    finally
                    {
                        // customProp is released in finally, so it is freed even when a later
                        // lookup throws.
                        OutlookExtension.ReleaseCom(ref customProp);
                    }


                    // A location of exactly " , " is skipped; the false argument makes this a
                    // binary, case-sensitive comparison.
                    if (olAppointmentItem.Location.IsNotEmpty() && Operators.CompareString(olAppointmentItem.Location, " , ", false) != 0)
                    {
                        // The location is appended after a blank line even when Text is empty,
                        // which leaves leading line breaks for the Trim below.
                        ActivityEntry.Text = ActivityEntry.Text + "{0}{0}Ort: {1}".FormatWith("\r\n", olAppointmentItem.Location);
                    }

                    // Trim removes the leading CRLFs left by the appends above; the
                    // null-conditional keeps a null Text null.
                    ActivityEntry.Text = ActivityEntry.Text?.Trim();

                    // The table is reloaded only when the time module or the due-date controller
                    // is active and the user has not disabled auto refresh.
                    if (Common.ModulElledexTime || Common.OIConfig.IsDateEditDueDateControllerActive)
                    {
                        if (!Common.OIConfigUser.DisableAutoRefreshAppointments)
                        {
                            Common.LoadTblAppointments(false);
                        }
                    }

                    // Copying the handler to a local first means that an unsubscribe after the
                    // null check cannot cause a null invocation.
                    var temp_ref1 = AppointmentSavedEvent;
                    temp_ref1?.Invoke(this, new AppointmentSavedEventArgs { Activity = activity });
                }
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                // Any failure while building the entry is shown to the user with a two-line-break
                // separated message instead of propagating.
                ex.Show("Der Vorgangseintrag für den Termin konnte nicht korrekt gesetzt werden!{0}{0}Bitte kontrollieren Sie die Zuordnung manuell oder wiederholen diese.".FormatWith("\r\n"));
                ProjectData.ClearProjectError();
            }
        }
        #endregion

        #region Verteiler-Anbindung
        /// <summary>
        /// Each distribution list is passed to AddRecipients only when its own configuration flag
        /// is set, so both lists, one of them or neither may be added.
        /// </summary>
        private void AddVerteiler()
        {
            var addRecipients = new DistributorAction<string>(AddRecipients);
            if (Common.OIConfig.Termin.AddVerteilerIntern)
            {
                addRecipients.Invoke(activity.VerteilerInternString);
            }

            if (Common.OIConfig.Termin.AddVerteilerExtern)
            {
                addRecipients.Invoke(activity.GetVerteilerEmailAddresses(Common.OIConfig.SendMailEmail1));
            }
        }
        #endregion
    }
}
