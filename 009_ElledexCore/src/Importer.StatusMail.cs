using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Linq;
using Elledex.Core.Items;

namespace Elledex.Core
{
    public static partial class Common
    {
        /// <summary>The subject prefixes of Elledex's status mails (as ActivityExtension.CreateStatusMail writes them).</summary>
        public const string StatusMailPräfixUpdate = "Elledex aktualisiert:";
        public const string StatusMailPräfixDone = "Elledex erledigt:";
        public const string StatusMailPräfixResponsible = "Elledex zuständig:";
        public const string StatusMailPräfixNotResponsible = "Elledex nicht mehr zuständig:";
        public const string StatusMailPräfixInfo = "Elledex Info:";
    }

    public partial class Importer
    {
        /// <summary>The status mails of a run, one per responsible user's address.</summary>
        private readonly ConcurrentDictionary<string, StatusMail> statusMails = new ConcurrentDictionary<string, StatusMail>();

        /// <summary>One user's status mail of an import run: the activities the import made for the user.</summary>
        public class StatusMail
        {
            private readonly List<ActivityItem> tasks = new List<ActivityItem>();

            public string EMail { get; private set; }

            public static StatusMail CreateNew(string eMail) => new StatusMail { EMail = eMail };

            public void AddTaskInfo(ActivityItem task)
            {
                lock (tasks) tasks.Add(task);
            }

            /// <summary>Keeps the mail for MailItemController.SendAllStatusMails.</summary>
            public void Save()
            {
                if (tasks.Count == 0) return;
                var lines = tasks.Select(t => $"{t.OITaskID}: {t.Subject}");
                MailItemController.SaveStatusMail(new MailItem
                {
                    To = EMail,
                    Subject = $"{Common.StatusMailPräfixResponsible} {tasks.Count} neue(r) Vorgang/Vorgänge aus dem Mailimport",
                    Body = "Folgende Vorgänge wurden aus dem Mailimport angelegt:\r\n\r\n" + string.Join("\r\n", lines),
                    OITaskID = tasks.Count == 1 ? tasks[0].OITaskID : null,
                    Type = MailItem.MailType.Statusmail
                });
            }
        }
    }
}
