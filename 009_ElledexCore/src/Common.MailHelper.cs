using System.Collections.Generic;
using System.Linq;
using Elledex.Core.Items;
using Redemption;
using OlApp = Microsoft.Office.Interop.Outlook;

namespace Elledex.Core
{
    public static partial class Common
    {
        /// <summary>The mails Elledex writes about an Outlook item of an activity.</summary>
        public static class MailHelper
        {
            /// <summary>
            /// The status mail of the activity with this OITaskID about its changed appointment (read
            /// through Outlook): to the appointment's recipients, sent at once unless sendNow is false.
            /// </summary>
            public static void SetAppointmentStatus(string oiTaskId, OlApp.AppointmentItem appointment, bool sendNow = true) =>
                SetAppointmentStatus(oiTaskId, appointment.Recipients.Cast<OlApp.Recipient>().Select(r => r.Address), sendNow);

            /// <summary>As above, for an appointment read through Redemption.</summary>
            public static void SetAppointmentStatus(string oiTaskId, RDOAppointmentItem appointment, bool sendNow = true) =>
                SetAppointmentStatus(oiTaskId, appointment.Recipients.Cast<RDORecipient>().Select(r => r.Address), sendNow);

            /// <summary>
            /// Writes the activity's status mail (kind Update) to the addresses and keeps it with the
            /// status mails (MailItemController.SaveStatusMail); with sendNow the kept mails go out.
            /// An unknown OITaskID writes nothing.
            /// </summary>
            private static void SetAppointmentStatus(string oiTaskId, IEnumerable<string> addresses, bool sendNow)
            {
                ActivityItem activity;
                using (var unitOfWork = UnitOfWorkExtensions.CreateUnitOfWork())
                    activity = unitOfWork.GetActivityByTaskID(oiTaskId).TryGetActivityItem(false);
                if (activity == null) return;
                var to = string.Join("; ", addresses.Where(a => !string.IsNullOrWhiteSpace(a)).Distinct());
                MailItemController.SaveStatusMail(activity.CreateStatusMail(new MailWorkerItem { MailType = MailItem.MailType.Update, SendTo = to }));
                if (sendNow) MailItemController.SendAllStatusMails();
            }
        }
    }
}
