/*
 * Looks up activity and contact records in an XPO Session by entry ID or task ID, returning null
 * for an empty key and otherwise the first matching record.
 */
using DevExpress.Xpo;
using Elledex.Core.Items;
using Microsoft.VisualBasic.CompilerServices;
using System.Linq;

namespace Elledex.Core
{
    [StandardModule]
    public static partial class XPOExtension
    {
        public static XPOActivity GetActivityByEntryID(Session obj, string eid)
        {
            // An empty key returns null without running a query.
            if (eid.IsEmpty())
            {
                return null;
            }
            // FirstOrDefault yields null when nothing matches.
            return obj.Query<XPOActivity>().FirstOrDefault(x => x.EntryID == eid);
        }

        /// <summary>
        /// Only this lookup is an extension method, so it can be called as
        /// session.GetActivityByTaskID(id).
        /// </summary>
        public static XPOActivity GetActivityByTaskID(this Session obj, string taskID)
        {
            if (taskID.IsEmpty())
            {
                return null;
            }
            return obj.Query<XPOActivity>().FirstOrDefault(x => x.OITaskID == taskID);
        }

        public static XPOContact GetContactByEntryID(Session obj, string eid)
        {
            if (eid.IsEmpty())
            {
                return null;
            }
            return obj.Query<XPOContact>().FirstOrDefault(x => x.EntryID == eid);
        }
    }
}
