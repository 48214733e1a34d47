/*
 * Wraps Redemption session operations: saving an activity item, collecting readable inboxes from
 * every store, creating a new mail in a default folder, and turning address-book picks into
 * contacts. Each method holds its COM objects in locals and passes them to ReleaseCom in a finally
 * block, so they are handed off whether the work succeeds or fails. Errors go to
 * MiscellaneousExtension.Save, except in CreateRDOItem, where they propagate to the caller.
 */
#nullable disable
using Elledex.Core.Items;
using Elledex.Core.OutlookHelper;
using Microsoft.VisualBasic.CompilerServices;
using PostSharp.Patterns.Diagnostics;
using Redemption;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using System.Runtime.CompilerServices;

namespace Elledex.Core
{
    public static partial class RDOExtension
    {
        [Log]
        public static void SaveElledexItem(RDOSession obj, ActivityItem item, bool writeAll = false)
        {
            // Forwards writeAll unchanged and always passes true as the final argument.
            OutlookController.SaveActivityItem(item, writeAll, obj, true);
        }

        [Log]
        public static IEnumerable<RDOFolder2> GetAllFolderInbox(RDOSession session)
        {
            // Whatever is collected before a failure is still returned, so callers may get a
            // partial or empty list but never null.
            List<RDOFolder2> inboxes = new List<RDOFolder2>();
            try
            {
                RDOStores iRDOStores = session.Stores;
                int storeCount = iRDOStores.Count;
                int storeIndex = 1;
                RDOStore2 store = null;
                // Store indexes run from 1 through Count inclusive; with three stores, indexes 1,
                // 2 and 3 are read.
                while (storeIndex <= storeCount)
                {
                    try
                    {
                        store = (RDOStore2)iRDOStores.Item((object)storeIndex, RuntimeHelpers.GetObjectValue(Missing.Value));
                        // BCM, public-folder and unknown stores are skipped, and the inbox is
                        // added only if CanRead accepts it; the inbox is fetched again for the
                        // add.
                        if (!ObjectExtensions.EqualsAny<TxStoreKind>(store.StoreKind, TxStoreKind.skBCM, TxStoreKind.skPublicFolders, TxStoreKind.skUnknown) && OutlookExtension.CanRead(store.GetDefaultFolder(rdoDefaultFolders.olFolderInbox)))
                            inboxes.Add((RDOFolder2)store.GetDefaultFolder(rdoDefaultFolders.olFolderInbox));
                    }
                    catch (Exception ex)
                    {
                        // A failure on one store is logged and the loop moves on to the next
                        // index.
                        ProjectData.SetProjectError(ex);
                        MiscellaneousExtension.Save(ex, "");
                        ProjectData.ClearProjectError();
                    }
                    finally
                    {
                        // Runs for every store, including skipped or failed ones, before the next
                        // index is read.
                        OutlookExtension.ReleaseCom<RDOStore2>(ref store);
                    }
                    checked { ++storeIndex; }
                }
            }
            catch (Exception ex)
            {
                // Reached only when reading Stores or Count fails, so the list is still empty.
                ProjectData.SetProjectError(ex);
                MiscellaneousExtension.Save(ex, "");
                ProjectData.ClearProjectError();
            }

            return inboxes;
        }

        [Log]
        public static RDOMail CreateRDOItem(RDOSession session, rdoDefaultFolders defaultType = rdoDefaultFolders.olFolderDrafts)
        {
            RDOMail rdoMail;
            RDOFolder folder = (RDOFolder)null;
            RDOItems items = (RDOItems)null;
            try
            {
                folder = session.GetDefaultFolder(defaultType);
                items = folder.Items;
                // The new mail is not released here; the caller receives it and owns it.
                rdoMail = (RDOMail)items.Add(RuntimeHelpers.GetObjectValue(Missing.Value));
            }
            finally
            {
                // No catch block, so a missing folder or a failed Add is thrown to the caller
                // after both references are released.
                OutlookExtension.ReleaseCom<RDOItems>(ref items);
                OutlookExtension.ReleaseCom<RDOFolder>(ref folder);
            }

            return rdoMail;
        }

        [Log]
        public static IEnumerable<XPOContact> GetXPOContactsFromAddressBook(RDOSession session)
        {
            IEnumerable<XPOContact> enumerable;
            RDOAddressBook addressBook = (RDOAddressBook)null;
            RDORecipients itemAsync = (RDORecipients)null;
            try
            {
                addressBook = session.AddressBook;
                itemAsync = addressBook.ShowAddressBook(RuntimeHelpers.GetObjectValue(Missing.Value), "Externer Verteiler", RuntimeHelpers.GetObjectValue(Missing.Value), RuntimeHelpers.GetObjectValue(Missing.Value), (object)1, "Hinzufügen", RuntimeHelpers.GetObjectValue(Missing.Value), RuntimeHelpers.GetObjectValue(Missing.Value), RuntimeHelpers.GetObjectValue(Missing.Value));

                // ToArray forces the recipients to be read before the finally block releases them;
                // null results from SaveAsXpoContact are dropped.
                enumerable = RDOExtension.GetRecipients(itemAsync).Select<RDORecipient, XPOContact>((Func<RDORecipient, XPOContact>)(r => OutlookHelper.OutlookController.SaveAsXpoContact(r)), true).Where<XPOContact>((Func<XPOContact, bool>)(x => x != null)).ToArray<XPOContact>();
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                MiscellaneousExtension.Save(ex, "");
                ProjectData.ClearProjectError();
                // Cancelling or failing the dialog yields an empty sequence instead of an
                // exception.
                enumerable = Enumerable.Empty<XPOContact>();
            }
            finally
            {
                OutlookExtension.ReleaseCom<RDORecipients>(ref itemAsync);
                OutlookExtension.ReleaseCom<RDOAddressBook>(ref addressBook);
            }

            return enumerable;
        }
    }
}
