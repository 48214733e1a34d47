/*
 * Looks up activity and contact records in an XPO session by key or task ID, and reads the
 * matching activity from Outlook through a record's entry ID.
 */
using System.Reactive.Linq;
using DevExpress.Xpo;
using Elledex.Core.Items;
using Elledex.Core.OutlookHelper;
using PGK.Extensions;
using PostSharp.Extensibility;
using PostSharp.Patterns.Diagnostics;

namespace Elledex.Core
{
  public static partial class XPOExtension
  {

    public static ActivityItem TryGetActivityItem(this XPOBaseItem obj, bool showErrorMsg = true)
    {
      // A null record or an empty entry ID yields null without calling Outlook.
      return obj.IsNull() || obj.EntryID.IsEmpty() 
        ? null 
        : OutlookController.GetActivityItemFromOlTask(obj.EntryID, null, showErrorMsg);
    }

    /// <summary>The activity of the index entry with this task ID, read from Outlook; null when there is none.</summary>
    public static ActivityItem TryGetActivityItemFromOITaskID(this string oiTaskID)
    {
      // The unit of work stays open until the Outlook read finishes, and is disposed afterwards.
      using (var uow = UnitOfWorkExtensions.CreateUnitOfWork())
        return uow.GetActivityByTaskID(oiTaskID).TryGetActivityItem();
    }

    public static XPOActivity ReloadActivityByKey(Session obj, int oid)
    {
      var entry = GetActivityByKey(obj, oid);

      // Reload refreshes the cached object from the database; a null session yields null and skips
      // it.
      if (entry.IsNotNull())
      {
        obj.Reload(entry);
      }

      return entry;
    }

    public static XPOActivity GetActivityByKey(Session obj, int oid)
    {
      return obj == null ? null : obj.GetObjectByKey<XPOActivity>(oid);
    }

    public static Items.XPOContact GetContactByKey(Session obj, int oid)
    {
      if(obj == null) { return null; }
      return obj.GetObjectByKey<Items.XPOContact>(oid);
    }
  }
}
