using System;
using System.Collections.Generic;
using System.Linq;
using Elledex.Core.Items;
using Elledex.FileProperties;

namespace Elledex.Core
{
    /// <summary>
    /// Elledex's ids: new ids for activities ("T" and digits, as the add-in finds them in mails as
    /// VorgangID:T4711), contacts ("A…", as 008's oiopen: reads them) and appointments ("A…"), and the ids a
    /// filed document carries as its user properties (through Elledex.FileProperties), where the file search finds them.
    /// </summary>
    public static class ElledexIDs
    {
        public enum ElledexID
        {
            OITaskID,
            OIContactID,
            OICompanyID,
            OIAppointmentID,
            BaseParentId
        }

        private static readonly object idLock = new object();
        private static long lastId;

        /// <summary>A new id: the prefix and the time in milliseconds, never the same twice in this program.</summary>
        private static string NewID(string prefix)
        {
            lock (idLock)
            {
                long id = long.Parse(DateTime.Now.ToString("yyMMddHHmmssfff"));
                lastId = Math.Max(lastId + 1, id);
                return prefix + lastId;
            }
        }

        /// <summary>The activity's id, given one first when it has none.</summary>
        public static string GetOITaskID(ActivityItem item)
        {
            if (string.IsNullOrEmpty(item.OITaskID))
                item.OITaskID = NewID("T");
            return item.OITaskID;
        }

        /// <summary>The contact's id, given one first when it has none.</summary>
        public static string GetOIContactID(this ContactItem item)
        {
            if (string.IsNullOrEmpty(item.OIContactID))
                item.OIContactID = NewID("A");
            return item.OIContactID;
        }

        public static string GetOIAppointmentID() => NewID("A");

        /// <summary>The ids of an activity and its contact that its documents carry.</summary>
        public static Dictionary<ElledexID, string> GetElledexIDs(ActivityItem activity)
        {
            var ids = new Dictionary<ElledexID, string> { { ElledexID.OITaskID, activity.OITaskID } };
            if (activity.ContactItem != null)
            {
                ids[ElledexID.OIContactID] = activity.ContactItem.OIContactID;
                ids[ElledexID.OICompanyID] = activity.ContactItem.OICompanyID;
            }
            return ids;
        }

        /// <summary>Writes the ids into the file's user properties (a property already there gets the new value).</summary>
        public static void SetElledexIDs(string filePath, Dictionary<ElledexID, string> ids)
        {
            var file = new Fileproperty(filePath);
            var list = file.UserPropertyList ?? new List<Fileproperty.UserProperty>();
            foreach (var id in ids.Where(i => !string.IsNullOrEmpty(i.Value)))
            {
                list.RemoveAll(p => p.Name == id.Key.ToString());
                list.Add(new Fileproperty.UserProperty(id.Value, id.Key.ToString(), System.Runtime.InteropServices.VarEnum.VT_LPWSTR));
            }
            file.UserPropertyList = list;
            file.ApplyChanges();
        }
    }
}
