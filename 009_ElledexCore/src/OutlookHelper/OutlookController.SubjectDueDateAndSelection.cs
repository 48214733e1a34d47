/*
 * Provides static helpers for Outlook items that are found by entry ID or taken from the current
 * Outlook window. They read an item's subject, delete an item along with its XPO record, move a
 * task's due date, and return the first selected explorer item. Outlook objects are reached
 * through late binding or Redemption RDO objects, and each method releases the COM references it
 * holds in a finally block. Most failures are shown through MiscellaneousExtension.Show and become
 * an empty or false result, but ChangeDueDate lets exceptions reach its caller.
 */
using Microsoft.VisualBasic.CompilerServices;
using Redemption;
using System;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using Thinktecture.DataObjectModel;
using Outlook = Microsoft.Office.Interop.Outlook;
namespace Elledex.Core.OutlookHelper
{
  public static partial class OutlookController
  {
    
    public static string GetSubjectByEntryID(string eid)
    {
      object selectedItem = null;
      try
      {
        // With no entry ID, the item in the active inspector is used and saved before its subject
        // is read.
        if ((eid.IsEmpty()))
        {
          selectedItem = Common.OutlookInstance.ActiveInspector().CurrentItem;
          NewLateBinding.LateCall(selectedItem, null, "Save", new object[0], null, null, null, true);
        }
        else
        {
          selectedItem = Common.GetOlItem(eid, "", true);
        }
        if (selectedItem != null)
        {
          return Conversions.ToString(NewLateBinding.LateGet(selectedItem, null, "Subject", new object[0], null, null, null));
        }
        else
        {
          return string.Empty;
        }
      }
      catch (Exception ex)
      {
        MiscellaneousExtension.Show(ex, "");
        return string.Empty;
      }
      finally
      {
        OutlookExtension.ReleaseComObject(ref selectedItem);
      }
    }

    public static bool DeleteOutlookItemAndXPOObject(string eid)
    {
      try
      {
        object itemObj = Common.GetOlItem(eid, null, false);
        if ((itemObj != null))
        {
          NewLateBinding.LateCall(itemObj, null, "Delete", new object[0], null, null, null, true);
        }
        // The XPO record is deleted even when no Outlook item exists for the ID.
        XPOExtension.DeleteXPOObjectByEntryID(eid, true);
        return true;
      }
      catch (Exception ex)
      {
        MiscellaneousExtension.Show(ex, "");
        return false;
      }
    }

    public static void ChangeDueDate(string eid, DateTime dueDate)
    {
      RDOSession session = null;
      RDOTaskItem item = null;
      try
      {
        session = RDOExtension.CreateRDOSession(true);

        // Each distinct store ID of the configured task folders is tried in turn. A failed lookup
        // in one store is ignored, and the first item found ends the loop.
        foreach (string folder in Common.OIConfig.Outlook.GetTaskFolders().Distinct(c => c.StoreID).Select(cc => cc.StoreID, true))
        {
          try
          {
            item = (RDOTaskItem)session.GetMessageFromID(eid, folder, 1048);
          }
          catch (Exception)
          {
          }
          if ((item != null))
          {
            break;
          }
        }
        if ((item == null))
        {
          // If no configured store holds the item, the lookup is repeated without a store ID.
          item = (RDOTaskItem)session.GetMessageFromID(eid, Missing.Value, Missing.Value);
        }
        var activity = GetActivityItemFromOlTask(item, null, true, true);
        if (!Common.OIConfig.DisableDeadlineDuedateBinding)
        {
          // Unless the binding is disabled, a new due date later than the deadline raises an
          // exception, and nothing is saved.
          if ((activity.Deadline != null))
          {
            if ((DateTime.Compare(activity.Deadline.Value, dueDate) < 0))
            {
              throw new Exception("Die Fälligkeit liegt hinter der Deadline und wird daher nicht verändert!");
            }
          }
        }
        // Changes are accepted before editing, so the state check after EndEdit only sees the
        // edits made below.
        activity.AcceptChanges();
        activity.BeginEdit();
        // MinValue marks the case with no duration. Example: start 9:00 and due 11:00 give a
        // 2-hour offset, so a new due time of 14:00 moves the start to 12:00.
        TimeSpan offset = TimeSpan.MinValue;
        if ((activity.ResourcesPlanned))
        {
          offset = (activity.DueDate - activity.StartDate);
        }
        // A value at exactly midnight counts as date-only, so the previous due time of day is
        // carried over through SetTime.
        if ((dueDate.TimeOfDay.Ticks == 0))
        {
          DateTime tmpTime = activity.DueDate;
          activity.DueDate = dueDate;
          activity.DueDate = dueDate.SetTime(tmpTime.TimeOfDay);
        }
        else
        {
          activity.DueDate = dueDate;
        }
        // Wenn eine Dauer vorhanden ist, wird das Starttermin gemäß Fälligkeit gesetzt
        if (offset.Ticks > 0)
        {
          activity.StartDate = (activity.DueDate - offset);
        }
        if ((activity.ResourcesPlanned))
        {
          // When resources are planned, the start is clamped so it never falls after the due date.
          if ((DateTime.Compare(activity.StartDate, activity.DueDate) > 0))
          {
            activity.StartDate = activity.DueDate;
          }
        }
        activity.EndEdit();
        if ((activity.State == DataObjectStateType.Changed))
        {
          SaveActivityItem(activity, false, session, true);
        }
      }
      finally
      {
        OutlookExtension.ReleaseCom(ref item);
        OutlookExtension.ReleaseCom(ref session);
      }
    }

    public static object GetSelectedExplorerItem()
    {
      Outlook.Selection selection = null;
      try
      {
        selection = Common.OutlookInstance.ActiveExplorer().Selection;
        if (selection.Count > 0)
        {
          // Outlook's Selection collection is 1-based, so this is the first selected item. The
          // caller owns the returned COM object.
          return selection[1];
        }
        else
        {
          return null;
        }
      }
      catch (Exception)
      {
      }
      finally
      {
        // The release helper takes an object by reference, so the selection passes through a
        // temporary variable and is then assigned back.
        object selectionObj = selection;
        OutlookExtension.ReleaseComObject(ref selectionObj);
        selection = (Outlook.Selection)selectionObj;
      }
      return null;
    }
  }
}
