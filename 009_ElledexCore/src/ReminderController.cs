/*
 * Keeps an activity item's reminder in one of two places: on its Redemption task, when WVAsTask is
 * on and the task supports reminders, or as separate items in the default task or calendar folder
 * that carry the activity's EntryID in VorgangEntryID. GetReminder loads the item's reminder
 * fields from the store that applies and prunes surplus separate items. SetReminder writes the
 * fields back.
 */
namespace Elledex.Core
{
    using System;
    using System.Linq;
    using Microsoft.VisualBasic.CompilerServices;
    using Microsoft.VisualBasic;
    using PGK.Extensions;
    using Redemption;
    using PostSharp.Patterns.Diagnostics;

    internal sealed partial class ReminderController
    {

        /// <summary>
        /// The task's own reminder is used when WVAsTask is on and either the item's
        /// IsReminderSupported is true or the task reports support. Exceptions are shown to the
        /// user, not passed up.
        /// </summary>
        public static void SetReminder(Core.Items.ActivityItem item, RDOTaskItem task)
        {
            try
            {
                if (Common.OIConfigUser.WVAsTask && (item.IsReminderSupported != null && (bool)item.IsReminderSupported || task.IsReminderSupported()))
                {
                    SetItemReminder(item, task);
                }
                else if (item.Status.OutlookStatus == (int)Items.OutlookTaskStatus.Complete || item.GetOriginalValues().Any(x => x.Key.EqualsAny("OIReminder", "OIReminderDateTime")) || item.OIReminder == true && Common.OIConfigUser.WVNotizen == true)
                {
                    // Since && binds before ||, this runs when the item is complete, or its
                    // original values hold an OIReminder or OIReminderDateTime key, or OIReminder
                    // and WVNotizen are both true. A completed item still comes here so its old
                    // reminder items are removed.
                    SetUserReminder(item, task);
                }
            }
            catch (Exception ex)
            {
                ex.Show("Die Erinnerung konnte nicht gesetzt werden!");
            }
        }

        private static void SetItemReminder(Core.Items.ActivityItem item, RDOTaskItem task)
        {
            // An invalid reminder is cleared from the task rather than left as it was.
            if (item.ValidateReminder())
            {
                task.ReminderTime = (DateTime)item.OIReminderDateTime;
                task.ReminderSet = true;
            }
            else
            {
                task.ClearReminder();
            }
        }

        /// <summary>
        /// The reminder kept apart from the task (the item GetReminder reads back): the old reminder
        /// items of the activity in the default task folder (WVAsTask) or calendar go, and while the
        /// activity is open with a valid reminder a new one is written with its VorgangEntryID.
        /// </summary>
        private static void SetUserReminder(Core.Items.ActivityItem item, RDOTaskItem task)
        {
            // A new activity (no EntryID before its first save) has no reminder items yet, and
            // none written now could name it: only saved activities are matched, as GetReminder does.
            if (String.IsNullOrEmpty(item.EntryID)) return;
            RDOFolder2 folder = null;
            try
            {
                folder = (RDOFolder2)task.Session.GetDefaultFolder(Common.OIConfigUser.WVAsTask ? rdoDefaultFolders.olFolderTasks : rdoDefaultFolders.olFolderCalendar);
                // Single quotes are doubled so a value such as ab'c becomes 'ab''c' and stays
                // inside the literal.
                var restrict = string.Format("{0} = '{1}' ORDER BY LastModificationTime",
                    RDOExtension.GetDASLPropFilter(TagTypes.TypeUnicode, "VorgangEntryID"),
                    item.EntryID.Replace("'", "''"));
                // ToList fixes the matches before the first Delete, so deletions do not change the
                // sequence being walked.
                foreach (RDOMail mail in folder.GetItems<RDOFolder2, RDOMail>(restrict, true).ToList())
                    mail.Delete();
                // Cleared so that, when no new reminder is written below, the item does not point
                // at a deleted one.
                item.ReminderID = null;

                // A completed activity, or one with OIReminder off, ends with no reminder item.
                if (item.Status.OutlookStatus != (int)Items.OutlookTaskStatus.Complete && item.OIReminder == true && item.ValidateReminder())
                {
                    RDOMail reminder = folder.Items.Add();
                    reminder.Subject = item.Subject;
                    reminder.SetFieldValue("VorgangEntryID", item.EntryID);
                    reminder.ReminderTime = (DateTime)item.OIReminderDateTime;
                    reminder.ReminderSet = true;
                    // Saved before EntryID is read, since the store assigns it on first save.
                    reminder.Save();
                    item.ReminderID = reminder.EntryID;
                }
            }
            finally
            {
                // Runs on success and on exception, so the folder's COM reference is released
                // either way.
                OutlookExtension.ReleaseCom(ref folder);
            }
        }

        /// <summary>
        /// Errors go to ex.Save and are not rethrown, unlike SetReminder, which shows them.
        /// </summary>
        public static void GetReminder(Core.Items.ActivityItem item, RDOTaskItem task)
        {
            RDOFolder2 taskfolder = null;

            try
            {
                if (String.IsNullOrEmpty(item.EntryID) == false)
                {
                    if (Common.OIConfigUser.WVAsTask && task.IsReminderSupported() == true)
                    {
                        item.IsReminderSupported = true;
                        item.OIReminder = task.ReminderSet;
                        item.OIReminderDateTime = task.ReminderTime;
                    }
                    else
                    {
                        // With this false, SetReminder decides from the task's own support
                        // instead.
                        item.IsReminderSupported = false;
                        if (Common.OIConfigUser.WVAsTask)
                        {
                            taskfolder = (RDOFolder2)task.Session.GetDefaultFolder(rdoDefaultFolders.olFolderTasks);
                        }
                        else
                        {
                            taskfolder = (RDOFolder2)task.Session.GetDefaultFolder(rdoDefaultFolders.olFolderCalendar);
                        }
                        var restrict = string.Format("{0} = '{1}' ORDER BY LastModificationTime",
                            RDOExtension.GetDASLPropFilter(TagTypes.TypeUnicode, "VorgangEntryID"),
                            item.EntryID.Replace("'", "''"));
                        var foundItem = false;
                        // The first match with ReminderSet, in LastModificationTime order, is kept
                        // while the activity is not complete. Every other match is deleted,
                        // including later duplicates and every match of a completed activity.
                        foreach (RDOMail mail in taskfolder.GetItems<RDOFolder2, RDOMail>(restrict, true))
                        {
                            {
                                try
                                {
                                    if (!foundItem && mail.ReminderSet == true && (item.Status.OutlookStatus != (int)Items.OutlookTaskStatus.Complete))
                                    {
                                        item.ReminderID = mail.EntryID;
                                        item.OIReminder = mail.ReminderSet;
                                        item.OIReminderDateTime = mail.ReminderTime;
                                        foundItem = true;
                                    }
                                    else
                                    {
                                        mail.Delete();
                                    }
                                }
                                catch (Exception ex)
                                {
                                    // A failure on one match is passed to ex.Save, and the loop
                                    // goes on to the next.
                                    ex.Save();
                                }
                            }
                        }
                    }
                    item.ValidateReminder();
                }
            }
            catch (Exception ex)
            {
                ex.Save();
            }
            finally
            {
                OutlookExtension.ReleaseCom(ref taskfolder);
            }
        }
    }
}
