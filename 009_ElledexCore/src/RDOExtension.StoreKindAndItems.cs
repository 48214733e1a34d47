/*
 * Reads which kind of store a Redemption item sits in, decides whether reminders can be looked up
 * in that store, and turns items into activity or contact objects. The store and folder COM
 * objects the first two methods fetch are released in finally blocks, so each call frees its own
 * references whether it succeeds or throws. In those two methods a failure gives skUnknown or
 * false instead of an exception.
 */
using System;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Redemption;
using Elledex.Core.Items;
using PostSharp.Patterns.Diagnostics;

namespace Elledex.Core
{
    public static partial class RDOExtension
    {
        // ***
        // *** Holt den Typ des Speicherorts (also PST, TEMP etc.)
        // ***
        
        [Log]
        public static TxStoreKind GetStoreKind<T>(T obj) where T : Redemption.IRDOMail, Redemption._MAPIProp
        {

            // gibt Infos zum Speicher zurück (Outlook, Lokal, etc.)...
            RDOStore redemptionobjectstore = default;
            TxStoreKind returnvalue;
            try
            {
                redemptionobjectstore = obj.Store;
                returnvalue = redemptionobjectstore.StoreKind;
            }
            catch (Exception ex)
            {
                // Any failure, including a null item or an unreadable store, maps to skUnknown
                // instead of propagating.
                returnvalue = TxStoreKind.skUnknown;
            }
            finally
            {
                // Runs on both paths; ReleaseCom skips null, so a store that was never fetched is
                // harmless.
                OutlookExtension.ReleaseCom(ref redemptionobjectstore);
            }

            return returnvalue;
        }

        // ***
        // *** Prüft, ob die Reminderfunktion korrekt verwendet werden kann!
        // ***
        [Log]
        public static bool IsReminderSupported<T>(this T obj) where T : Redemption.IRDOMail, Redemption._MAPIProp
        {
            RDOStore store = default;
            RDOFolder searchrootfolder = default;
            bool returnvalue;
            try
            {
                try
                {
                    
                    // The parent's folder path is read late-bound and lowercased, so "Public
                    // Folders" matches "public folder" as a substring; an error here is only
                    // passed to SaveIfDebugmodus, and the store-kind test below still runs.
                    if (StringExtensions.ContainsAny(NewLateBinding.LateGet(obj.Parent, null, "folderpath", Array.Empty<object>(), null, null, null).ToString().ToLower(), new[] { "öffentlich", "public folder" }))
                    {
                        // Returning here still runs the outer finally, which releases the
                        // still-null store and folder.
                        return false; // es funktioniert nicht, wenn im Öffentlichen Ordner.
                    }
                }
                catch (Exception ex)
                {
                    MiscellaneousExtension.SaveIfDebugmodus(ex, "");
                }

                store = obj.Store;
                // Public-folder and delegate stores are rejected by store kind too, covering paths
                // the text check misses.
                if (ObjectExtensions.EqualsAny(store.StoreKind, TxStoreKind.skPublicFolders, TxStoreKind.skDelegateExchangeMailbox))
                    return false; // es funktioniert nicht, wenn im ÖF.

                searchrootfolder = store.SearchRootFolder;
                // Any folder under the search root whose 0x3613001F property equals
                // 'Outlook.Reminder' makes this true.
                returnvalue = GetFolderCount(searchrootfolder, Constants.vbNullString + "\"http://schemas.microsoft.com/mapi/proptag/0x3613001F\" = 'Outlook.Reminder'") > 0;
            }
            catch (AccessViolationException ex)
            {
                // Only access violations are saved; other exceptions give false silently.
                MiscellaneousExtension.Save(ex, "");
                returnvalue = false;
            }
            catch (Exception ex)
            {
                returnvalue = false;
            }
            finally
            {
                // The folder is released before the store it came from.
                OutlookExtension.ReleaseCom(ref searchrootfolder);
                OutlookExtension.ReleaseCom(ref store);
            }

            return returnvalue;
        }

        // ***
        // *** zum Objekt einen kompletten ActivityItem erstellen
        // ***
        
        [Log]
        public static ActivityItem GetActivityItem(RDOMail obj)
        {
            // The cast throws InvalidCastException when obj is not a task item.
            return OutlookHelper.OutlookController.GetActivityItemFromOlTask((RDOTaskItem)obj, null, false, false);
        }

        // ***
        // *** zum Objekt einen kompletten ContactItem erstellen
        // ***
        [Log]
        public static ContactItem GetContactItem(RDOMail obj)
        {
            // A result of TryGetEnryptedRDOContact that is not an RDOContactItem throws
            // InvalidCastException.
            return GetContactItem((RDOContactItem)TryGetEnryptedRDOContact(obj));
        }
    }
}
