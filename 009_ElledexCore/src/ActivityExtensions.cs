/*
 * Static helpers that hand activity items to Outlook helpers through the Redemption library for
 * saving and reminders; deleting a reminder soft-deletes the Outlook item by its stored reminder
 * ID.
 */
using System;
using Microsoft.VisualBasic.CompilerServices;
using Elledex.Core.Items;
using Redemption;

namespace Elledex.Core
{
    public static partial class ActivityExtension
    {
        public static void SaveToOutlook(ActivityItem obj, bool writeAll = false, RDOSession session = null)
        {
            // The last argument is fixed to true here.
            OutlookHelper.OutlookController.SaveActivityItem(obj, writeAll, session, true);
        }

        public static void SetReminder(this ActivityItem obj, RDOTaskItem task)
        {
            ReminderController.SetReminder(obj, task);
        }

        public static void GetReminder(ActivityItem obj, RDOTaskItem task)
        {
            ReminderController.GetReminder(obj, task);
        }

        public static void DeleteReminder(ActivityItem obj)
        {
            try
            {
                // Uses the shared Common.RDOSession rather than a caller-supplied session.
                RDOExtension.DeleteRDOMail(Common.RDOSession, obj.ReminderID, redDeleteFlags.dfSoftDelete);
            }
            catch (Exception ex)
            {
                // The exception is recorded and cleared immediately, so callers never see a delete
                // failure.
                ProjectData.SetProjectError(ex);
                ProjectData.ClearProjectError();
            }
        }
    }
}
