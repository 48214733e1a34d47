using System;
using System.Linq;
using Microsoft.Office.Interop.Outlook;

namespace Elledex.Core
{
    public partial class AppointmentController
    {
        /// <summary>
        /// Each address of a ";"-separated list (a distribution list of the activity) becomes a
        /// recipient of the appointment, unless it is one already.
        /// </summary>
        private void AddRecipients(string addresses)
        {
            if (string.IsNullOrWhiteSpace(addresses))
                return;
            foreach (string address in addresses.Split(';').Select(a => a.Trim()).Where(a => a.Length > 0))
            {
                if (!olAppointmentItem.Recipients.Cast<Recipient>().Any(r => string.Equals(r.Address, address, StringComparison.OrdinalIgnoreCase)))
                    olAppointmentItem.Recipients.Add(address);
            }
            olAppointmentItem.Recipients.ResolveAll();
        }

        /// <summary>
        /// The contact is invited to a meeting (checkRecipients: a meeting's recipients are
        /// checked) through its first e-mail address; a plain appointment gets no recipients.
        /// </summary>
        private void SetRecipient(Items.ContactItem contact, bool checkRecipients)
        {
            if (checkRecipients && contact != null)
                AddRecipients(contact.Email1Address);
        }
    }
}
