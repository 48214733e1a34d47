/*
 * Turns Outlook tasks fetched through Redemption into ActivityItem objects, collects contact
 * attachment file names, and forwards saves to a fuller overload, with errors caught rather than
 * thrown.
 */
using Elledex.Core.Items;
using Microsoft.VisualBasic.CompilerServices;
using Redemption;
using System;
using System.Collections.Generic;

namespace Elledex.Core.OutlookHelper
{
    public static partial class OutlookController
    {
        
public static ActivityItem GetActivityItemFromOlTask(string entryId, ActivityItem item = null, bool showErrorMsg = true, string storeID = null)
{
  try
  {
    // When the entry is missing or isn't a task, the passed-in item comes back unchanged, possibly
    // null.
    if (GetRDOItem(entryId, false, 0, storeID) is RDOTaskItem obj)
      item = GetActivityItemFromOlTask(obj, item, true, showErrorMsg);
    return item;
  }
  catch (Exception ex)
  {
    // The error is shown and swallowed, so callers get the original item back.
    ProjectData.SetProjectError(ex);
    ex.Show("");
    ProjectData.ClearProjectError();
  }
  return item;
}

public static ActivityItem TestGetActivityItem(string eid)
{
  return GetActivityItemFromOlTask(eid, null, true, null);
}

private static List<string> GetContactAttachmentsList(RDOAttachments attachments)
{
  var strings = new List<string>();
  try
  {
    foreach (RDOAttachment rdoAttachment in attachments)
    {
      // Attachments whose display name contains "ContactPicture" are left out.
      if (!rdoAttachment.DisplayName.Contains("ContactPicture"))
        strings.Add(rdoAttachment.FileName);
    }
  }
  catch (Exception ex)
  {
    // A failure mid-loop is silently ignored and returns the names gathered so far.
    ProjectData.SetProjectError(ex);
    ProjectData.ClearProjectError();
  }
  return strings;
}

public static void SaveActivityItem(ActivityItem item)
{
  SaveActivityItem(item, false, null, true);
}
    }
}
