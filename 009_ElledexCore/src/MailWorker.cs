using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading;
using Elledex.Core.Items;
using Redemption;

namespace Elledex.Core
{
    /// <summary>
    /// Files sent mails under their activities: MailSender queues each mail it sends (Add) with its search key
    /// and the folder Outlook files it in once sent; the worker, started with the program, looks for them there
    /// and, when one has arrived, files it as an outgoing document of the activity. A mail not found within a day
    /// is dropped.
    /// </summary>
    public static class MailWorker
    {
        private static readonly List<MailWorkerItem> Queue = new List<MailWorkerItem>();
        private static Timer timer;
        private static int running;
        private static readonly TimeSpan Interval = TimeSpan.FromSeconds(10);
        private static readonly TimeSpan GiveUpAfter = TimeSpan.FromDays(1);

        public static void Start()
        {
            if (timer == null)
                timer = new Timer(_ => Work(), null, Interval, Interval);
        }

        public static void Stop()
        {
            timer?.Dispose();
            timer = null;
        }

        public static void Add(MailWorkerItem item)
        {
            lock (Queue)
                Queue.Add(item);
        }

        /// <summary>Files each queued mail that has arrived in its sent folder; one run at a time.</summary>
        public static void Work()
        {
            if (Interlocked.Exchange(ref running, 1) == 1)
                return;
            try
            {
                List<MailWorkerItem> items;
                lock (Queue)
                    items = Queue.ToList();
                foreach (var item in items)
                {
                    bool done;
                    try
                    {
                        done = FileSentMail(item) || DateTime.Now - item.CreationTime > GiveUpAfter;
                    }
                    catch (Exception ex)
                    {
                        ex.Save();
                        done = true;
                    }
                    if (done)
                        lock (Queue)
                            Queue.Remove(item);
                }
            }
            finally
            {
                running = 0;
            }
        }

        /// <summary>Files the mail when it is in its sent folder; false while it is not there yet.</summary>
        private static bool FileSentMail(MailWorkerItem item)
        {
            if (item.Activity == null || item.SearchKey.IsEmpty())
                return true;
            var session = Common.RDOSession ?? RDOExtension.CreateRDOSession(true);
            var folder = session.GetFolderFromPath(item.SaveSentMessageFolderPath);
            var sent = folder.Items.Cast<RDOMail>().FirstOrDefault(m => OutlookExtension.BinaryFieldToString(m, MAPITags.PR_SEARCH_KEY) == item.SearchKey);
            if (sent == null)
                return false;
            var mail = MailItemController.GetMailItemFromEntryID(sent.EntryID, true);
            Documents.CreateDocumentMailItem(item.Activity, mail, ActivityEntry.ActivityEntryDirectionType.Outgoing, item);
            return true;
        }
    }
}
