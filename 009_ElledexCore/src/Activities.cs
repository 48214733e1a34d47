using System;
using Elledex.Core.Items;

namespace Elledex.Core
{
    /// <summary>
    /// The other activities a filed document is entered in too (Documents.CreateDocumentMailItem with
    /// MailWorkerItem.ActivityIDs): an activity is found by its OITaskID in the index and read from its
    /// Outlook task; its new entry is written back there.
    /// </summary>
    public class Activities
    {
        public static readonly Activities activities = new Activities();

        public EntryStore ActivityEntries { get; } = new EntryStore();

        public class EntryStore
        {
            /// <summary>A new entry in the activity with this OITaskID; its Activity is that activity. Throws when there is none.</summary>
            public ActivityEntry NewItem(string oiTaskID)
            {
                ActivityItem activity;
                using (var unitOfWork = UnitOfWorkExtensions.CreateUnitOfWork())
                    activity = unitOfWork.GetActivityByTaskID(oiTaskID).TryGetActivityItem(false);
                if (activity == null)
                    throw new ArgumentException("Der Vorgang " + oiTaskID + " wurde nicht gefunden.", nameof(oiTaskID));
                activity.BeginEdit();
                var entry = activity.ActivityEntries.AddNew();
                entry.Activity = activity;
                return entry;
            }

            /// <summary>Writes the entry's activity back into its Outlook task.</summary>
            public void Save(ActivityEntry entry)
            {
                entry.Activity.SetLastDateProperties();
                entry.Activity.EndEdit();
                ActivityExtension.SaveToOutlook(entry.Activity);
            }

            /// <summary>Ends the entry's edit: the activity takes its saved state as unchanged.</summary>
            public void Complete(ActivityEntry entry) => entry.Activity.AcceptChanges();
        }
    }
}
