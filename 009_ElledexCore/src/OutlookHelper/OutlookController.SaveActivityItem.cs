/*
 * Saves an ActivityItem as an Outlook task through Redemption RDO objects. It either reopens the
 * existing task by EntryID and StoreID or creates a new one in the item's folder path. A task
 * changed elsewhere has its activity entries merged in first. Then properties, reminder, history
 * and entries are written and the task is saved, with one retry on failure. Afterwards the item
 * takes over the task's EntryID and change markers, and the task is indexed or queued for refresh.
 */
using Elledex.Core.Items;
using PostSharp.Patterns.Diagnostics;
using Redemption;
using static Elledex.Core.RDOExtension;
using static Elledex.Core.OutlookExtension;
using System;
using System.Threading;
using Thinktecture.DataObjectModel;
using System.Runtime.CompilerServices;
using Elledex.Core.OutlookHelper;
using Elledex.Core.Configuration;
using Elledex.Core.Items.Properties;

namespace Elledex.Core.OutlookHelper
{
    public static partial class OutlookController
    {
        #region #AUFGABE#
        public static void SaveActivityItem(ActivityItem item, bool writeAll, RDOSession session = null, bool retry = true)
        {
            RDOTaskItem taskOlItem = null;
            // Becomes true when this method creates its own session, so the finally block releases
            // that session but never one it was given.
            var iObjHandle = default(bool);
            try
            {
                // Commits pending edits so the values read below are current; the finally block
                // reopens editing.
                item.EndEdit();
                if (item.EntryID.IsNotEmpty()) // Wenn EntryID vorhanden > Bearbeiten
                {
                    if (session.IsNull())
                    {
                        try
                        {
                            // If the lookup without a session throws, a new session is created and
                            // the lookup below uses it.
                            taskOlItem = (RDOTaskItem)GetRDOItem(item.EntryID, true, 0, item.StoreID);
                        }
                        catch (Exception ex)
                        {
                            session = CreateRDOSession(true);
                            iObjHandle = true;
                        }
                    }
                    // Reached with a caller's session or after a failed lookup; a second failure
                    // swaps in a fresh session and retries once.
                    if (taskOlItem.IsNull())
                    {
                        try
                        {
                            taskOlItem = (RDOTaskItem)session.GetMessageFromID(item.EntryID, item.StoreID);
                        }
                        catch (Exception ex)
                        {
                            session = CreateRDOSession(false);
                            iObjHandle = true;
                            taskOlItem = (RDOTaskItem)session.GetMessageFromID(item.EntryID, item.StoreID);
                        }
                    }
                    // Example: a task 90 seconds newer merges. A task 30 seconds newer merges only
                    // if its OIChangedBy differs from Common.Benutzer.
                    var diffTime = taskOlItem.LastModificationTime.Subtract(item.LastModificationTime);
                    var diffTotalSec = diffTime.TotalSeconds;
                    if (diffTotalSec > 60 || (Common.Benutzer != taskOlItem.GetFieldValueString("OIChangedBy") && diffTotalSec.IsBetween(1, 60)))
                    {
                        item.ActivityEntries.MergeEntries(ActivityEntriesController.GetActivityEntriesFromOlTaskItem(taskOlItem));
                    }
                }
                else // Ansonsten neu erstellen
                {
                    if (session.IsNull())
                    {
                        session = Common.RDOSession;
                    }
                    // For a new task, the item is opened for edit to set creator, task ID and the
                    // creation history entry, then committed.
                    taskOlItem = session.CreateTaskItem(item.FolderPath);
                    item.BeginEdit();
                    if (StringExtensions.IsEmpty(item.OICreator))
                    {
                        item.OICreator = Common.Benutzer;
                    }
                    item.OITaskID = ElledexIDs.GetOITaskID(item);
                    item.ActivityEntries.AddNewHistoryItemCreate(Common.Benutzer);
                    taskOlItem.Subject = item.Subject;
                    item.EndEdit();
                }
                // A task with another message class is reset to IPM.Task, saved, released and
                // reopened by EntryID, so later writes use a fresh object.
                if (taskOlItem.MessageClass != "IPM.Task") // ggf. Default
                {
                    taskOlItem.DeleteFormDescription();
                    taskOlItem.MessageClass = "IPM.Task";
                    taskOlItem.Status = (rdoTaskStatus)item.Status.OutlookStatus;
                    taskOlItem.Save();
                    var savedEntryID = taskOlItem.EntryID;
                    object reference = taskOlItem;
                    ReleaseComObject(ref reference);
                    taskOlItem = (RDOTaskItem)reference;
                    taskOlItem = (RDOTaskItem)GetRDOItem(savedEntryID);
                }
                else if (item.EntryID.IsNotEmpty())
                {
                    // The conflict check runs only for existing tasks that already had the
                    // standard class.
                    CheckOlTaskItemIsConflict(taskOlItem, item.ActivityEntries);
                }

                // The export runs only when OIConfig exists and the flag is false; a null config
                // yields null, and the ?? turns that into false.
                if (!Common.OIConfig?.DisableActivityRTFExport ?? false)
                {
                    item.ExportToRtf();
                }
                item.SetReminder(taskOlItem);
                item.SetHistoryText(Common.Benutzer);
                // writeAll is passed through to decide which properties are written.
                taskOlItem.GetItemPropList().SetPropsToOlItem(item, taskOlItem, writeAll);
                item.ActivityEntries.SetActivityEntriesToOlTaskItem(taskOlItem);
                taskOlItem.DeleteFormDescription();
                taskOlItem.SetOIChangedProperties(Common.Benutzer);
                try
                {
                    taskOlItem.Save();
                }
                catch (Exception ex)
                {
                    if (retry)
                    {
                        // Retries once with the same session. This call's finally block still runs
                        // after the retry returns.
                        SaveActivityItem(item, writeAll, session, false);
                        return;
                    }
                    else
                    {
                        // The rethrown error reaches the outer catch, which marks the item
                        // modified and shows the message.
                        throw ex;
                    }
                }
                // Errors while copying values back are only logged, so indexing below still
                // happens.
                try
                {
                    item.EntryID = taskOlItem.EntryID;
                    item.LastModificationTime = taskOlItem.LastModificationTime;
                    item.OIChangedTime = item.LastModificationTime;
                    item.OIChangedBy = Common.Benutzer;
                    item.HasSaved = true;
                    item.ActivityEntries.ListHasChanged = false;
                    item.ActivityEntries.ExportPathRtf = "";
                    item.AcceptChanges();
                    item.ContactItem.AcceptChanges();

                    // StoreID is taken from the task only when the item had none, as for newly
                    // created tasks.
                    if (StringExtensions.IsEmpty(item.StoreID))
                    {
                        item.StoreID = taskOlItem.GetStoreID();
                    }
                }
                catch (InvalidOperationException ex)
                {
                    ex.Save();
                }
                catch (Exception ex)
                {
                    ex.Save();
                }
                // The task is either queued for a later refresh or written to the index now.
                if (Common.OIConfigUser.DisableInstantRefreshItems)
                {
                    Indexer.AddItemToRefresh(taskOlItem.EntryID);
                }
                else
                {
                    taskOlItem.SaveToIndex();
                }
            }
            catch (ThreadAbortException ex)
            { }
            catch (Exception ex)
            {
                // Keeps the item marked as modified so the unsaved changes stay pending.
                item.SetState(DataObjectStateType.Modified);
                Common.ShowError("Der Vorgang konnte nicht gespeichert werden!" + Environment.NewLine + Environment.NewLine + ex.Message, ex, Microsoft.VisualBasic.MsgBoxStyle.Critical, "", true);
            }
            finally
            {
                ReleaseCom(ref taskOlItem);
                if (iObjHandle)
                {
                    ReleaseCom(ref session);
                }
                Common.GCCollect(0);
                try
                {
                    // Reopens editing on the item and its contact, matching the EndEdit at the
                    // start.
                    item.BeginEdit();
                    item.ContactItem.BeginEdit();
                }
                catch (Exception ex)
                {
                    ex.Save();
                }
            }
        }
        #endregion
        #region #Kontakt#
        public static void SaveContactItem(ContactItem item)
        {
            // Delegates with writeAll false and no session.
            SaveContactItem(item, false, null);
        }

        private static void CheckAdrFeld4(RDOContactItem contact, ContactItem item)
        {
            try
            {
                // The field is cleared first, then set to the item's fourth address field; if item
                // or AdrFields is null, null is written. Failures are only logged.
                contact.SetFieldValue("AdrFeld4", null);
                contact.SetFieldValue("AdrFeld4", item?.AdrFields?.AdrField4);
            }
            catch (Exception ex)
            {
                ex.Save();
            }
        }
        #endregion
    }
}
