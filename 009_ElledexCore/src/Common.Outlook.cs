using System;
using System.Threading.Tasks;

namespace Elledex.Core
{
    public static partial class Common
    {
        /// <summary>The Outlook item with this entry id (in the given store, else in any); null when it can't be had, with a message when asked.</summary>
        public static object GetOlItem(string entryID, string storeID, bool showMessage)
        {
            try
            {
                return OutlookInstance.Session.GetItemFromID(entryID, string.IsNullOrEmpty(storeID) ? null : storeID);
            }
            catch (Exception)
            {
                if (showMessage)
                    ControlExtension.ShowMsgBox("Das Outlook-Element wurde nicht gefunden. Es wurde möglicherweise verschoben oder gelöscht.");
                return null;
            }
        }

        /// <summary>An appointment's meeting log: its subject and its text as HTML.</summary>
        public class AppointmentLogInfo
        {
            public string MessageSubject { get; set; }
            public string Html { get; set; }
        }

        /// <summary>The meeting logs of appointments, for the activity they belong to.</summary>
        public static class Outlook
        {
            /// <summary>The log of the appointment with this entry id when it was changed after changedSince; else null.</summary>
            public static Task<AppointmentLogInfo> GetAppointmentLogInfoByEIDAsync(string entryID, DateTime changedSince) => Task.Run(() =>
            {
                var session = RDOExtension.CreateRDOSession(true);
                Redemption.RDOMail item;
                try { item = session.GetMessageFromID(entryID); }
                catch (Exception) { return null; }
                if (item == null || item.LastModificationTime < changedSince) return null;
                return new AppointmentLogInfo { MessageSubject = item.Subject, Html = string.IsNullOrEmpty(item.HTMLBody) ? System.Net.WebUtility.HtmlEncode(item.Body) : item.HTMLBody };
            });

            /// <summary>Hands an appointment's log to the API for the external record extID (a request file in the API's transfer folder).</summary>
            public static void ReportMeetingLog(string extID, string text, string html)
            {
                if (string.IsNullOrEmpty(extID)) return;
                string name = $"APIReportMeetingLog-{DateTime.Now:dd.MM.yyyy H_mm_ss_fff}";
                System.IO.File.WriteAllLines(System.IO.Path.Combine(Convert.ToString(APIOI.TransFolderPathAPI), name),
                    new[] { "ExtID:" + extID, text ?? "", html ?? "" });
            }
        }
    }
}
