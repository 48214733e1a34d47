/*
 * Fills an Outlook appointment from an activity and reacts when the appointment's inspector
 * closes. The subject is built from the user's short sign, an optional company and name, and the
 * activity subject. AddDetailsAppointment then sets the recipient, optionally prefixes the body,
 * and merges categories, in that order. On close, a finished result is added to the activity if it
 * has none yet.
 */
using Elledex.Core.Items;
using Microsoft.Office.Interop.Outlook;
using System;
using System.Linq;
using System.Threading.Tasks;



namespace Elledex.Core
{
    public partial class AppointmentController
    {        
        /// <summary>
        /// The appointment's subject from the activity: "[AB]: Company Name - Subject", without a
        /// contact "[AB]: Subject".
        /// </summary>
        private void SetSubjectFromActivity(Items.ContactItem contact)
        {
            // Without a contact the " - company and name" part is dropped, so sign AB and subject
            // Call give "[AB]: Call".
            olAppointmentItem.Subject = contact.IsNull()
                ? string.Format("[{0}]: {1}", Common.BenutzerAbs.ShortSign, activity.Subject)
                : string.Format("[{0}]: {1} - {2}", Common.BenutzerAbs.ShortSign, contact.GetCompanyAndFullName(), activity.Subject);
        }

        private void AddDetailsAppointment(Items.ContactItem contact, string präTxt = "Termin erstellt aus", bool addContactBodyToAppointment = false, bool doNotAddBody = false, bool checkRecipients = false)
        {
            VoidAction trySetOl = delegate
            {
                // Kontakt wird zum Termin-Contact
                SetRecipient(contact, checkRecipients);
            };

            VoidAction trySetBody = delegate
            {
                // Text/Mail vom Kontakt hinzufüen
                if (addContactBodyToAppointment && contact.Typ.Equals("M"))
                {
                    // Only contacts of type "M" get their address and body inserted between the
                    // prefix text and the existing body, so earlier appointment text always ends
                    // up last.
                    olAppointmentItem.Body = präTxt + Environment.NewLine + Environment.NewLine + "Von: " + contact.Email1Address + Environment.NewLine + Environment.NewLine + contact.Body + Environment.NewLine + Environment.NewLine + olAppointmentItem.Body;
                }
                else
                {
                    olAppointmentItem.Body = präTxt + Environment.NewLine + Environment.NewLine + olAppointmentItem.Body;
                }
            };

            VoidAction trySetCategoryFromActivity = delegate 
            {
                if (Common.OIConfig.Termin.CopyActivityCategoriesToAppontment == true)
                {
                    if (activity?.Categories.IsNotEmptyOrWhiteSpace() == true)
                    {
                        // Both semicolon-separated lists are split, joined and passed through
                        // Distinct, so a category present in both the appointment and the activity
                        // appears once.
                        olAppointmentItem.Categories = "".IfEmpty(olAppointmentItem.Categories).Split(";").Concat("".IfEmpty(activity.Categories).Split(";")).IgnoreNulls().Distinct().ConcatWith(";", "");
                    }
                }
            };


            trySetOl();
            // With doNotAddBody the body is left untouched, but the recipient and categories are
            // still applied.
            if (doNotAddBody == false) trySetBody();
            trySetCategoryFromActivity();
        }

        /// <summary>
        /// Append desired code section to be executed when outlook's inspector closes
        /// </summary>
        private void Inspector_Close()
        {
            AddActivityEntryByInspectorCloseEvent();
            Task.Run(() =>
            {
            });

        }

        private void AddActivityEntryByInspectorCloseEvent()
        {
            // A result is only added while the activity has none.
            if (activity != null && activity.Result is null)
            {
                // The result is added on a thread-pool task, so the close handler does not wait
                // for it to finish.
                Task.Run(async () => await activity.AddResult(Common.OIConfig.Eintragstyp.erzEintrag, Enumerations.ElledexEnums.ActivityState.Finished, Description: "Sendung via Outlook"));
            }
        }

    }
}
