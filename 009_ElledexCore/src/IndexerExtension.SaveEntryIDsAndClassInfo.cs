/*
 * Writes Outlook items, given by entry ID, into the index through a single Redemption session, and
 * picks what to read and store for a folder from its default item type. GetSaveToIndexProperties
 * chooses the properties to read, and GetXPClassInfo chooses the XPO class those items map to.
 * RefreshInViews queues a saved contact or activity so that views can refresh it.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Collections.Concurrent;
using System.Data.SqlClient;
using Elledex.Enums;
using Elledex.Core.Items;
using System.Data;
using System.Reactive.Linq;
using System.Xml.Serialization;
using Redemption;
using OlItemType = Microsoft.Office.Interop.Outlook.OlItemType;
using Thinktecture;

namespace Elledex.Core
{
    internal static partial class IndexerExtension
    {
        /// <summary>
        /// Does nothing unless there is at least one ID and the indexer connection is open. One
        /// session serves every ID, so an exception stops the remaining IDs. The exception is
        /// passed to Save, and the session is still released in finally.
        /// </summary>
        public static void SaveToIndex<XPO>(this IEnumerable<string> entryIDs) where XPO : XPOBaseItem
        {
            RDOSession olSession = null;
            try
            {
                if (entryIDs.Any() == true && Indexer.GetConnectionState() == ConnectionState.Open)
                {
                    olSession = RDOExtension.CreateRDOSession(true);
                    foreach (var entryID in entryIDs)
                    {
                        SaveItemToIndexByEntryID<XPO>(olSession, entryID);
                    }
                }
            }
            catch (Exception ex)
            {
                ex.Save();
            }
            finally
            {
                OutlookExtension.ReleaseCom(ref olSession);
            }
        }

        /// <summary>
        /// Activities are queued only when refreshContactsOnly is false, while contacts are always
        /// queued. A null item or any other type is ignored.
        /// </summary>
        public static void RefreshInViews(XPOBaseItem obj, bool refreshContactsOnly = false)
        {
            if (obj.IsNull() != true)
            {
                if (obj.IsOfType<XPOActivity>())
                {
                    if (refreshContactsOnly != true)
                    {
                        Indexer.AddRefreshedActivity(obj.Oid);
                    }
                }
                else if (obj.IsOfType<XPOContact>())
                {
                    Indexer.AddRefreshedContact(obj.Oid);
                }
            }
        }

        /// <summary>
        /// Contact and task folders use their mapping's index properties plus the entry ID DASL
        /// property. Appointment folders build their own list, and any other folder gets only the
        /// entry ID.
        /// </summary>
        public static ItemPropList GetSaveToIndexProperties(RDOFolder2 folder)
        {
            switch ((OlItemType)folder.DefaultItemType)
            {
                case OlItemType.olAppointmentItem:
                    return new ItemPropList().GetAppointmentProperties(folder);
                case OlItemType.olContactItem:
                    return new ItemPropList(folder.GetContactMapping().GetIndexProperties()).AddDASLEntryID(folder); 
                case OlItemType.olTaskItem:
                    return new ItemPropList(folder.GetTaskMapping().GetIndexProperties()).AddDASLEntryID(folder);
                default:
                    return new ItemPropList().AddDASLEntryID(folder);
            }
        }

        public static DevExpress.Xpo.Metadata.XPClassInfo GetXPClassInfo(RDOFolder2 folder, DevExpress.Xpo.Session uow)
        {
            // Task folders map to XPOActivity. Every other non-contact type, appointments
            // included, falls back to XPOBaseItem.
            if (folder.DefaultItemType == (int)OlItemType.olContactItem)
            {
                return uow.GetClassInfo<XPOContact>();
            }
            else if (folder.DefaultItemType == (int)OlItemType.olTaskItem)
            {
                return uow.GetClassInfo<XPOActivity>();
            }
            else
            {
                return uow.GetClassInfo<XPOBaseItem>();
            }
        }
    }
}
