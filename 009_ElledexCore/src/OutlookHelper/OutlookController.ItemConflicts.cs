/*
 * Cleans up and reports conflicts on Outlook items through Redemption. Conflict copies of a
 * contact are deleted, and matching entries are purged from the store's Conflicts folder. A mail
 * item's conflict list is checked: the conflicts are either cleared because of a per-user registry
 * switch, or the user is sent to the item in its folder's explorer. A set of named properties can
 * also be stripped from an item. The methods share no state except the Common flag set before the
 * user is warned. Most failures are logged through MiscellaneousExtension.Save or swallowed rather
 * than thrown.
 */
using System;
using System.Data.SqlClient;
using System.Runtime.CompilerServices;
using Elledex.Core.Items;
using Elledex.Core.My;
using Elledex.Enums;
using Elledex.Transfer;
using Microsoft.Office.Interop.Outlook;
using Microsoft.VisualBasic.CompilerServices;
using Microsoft.Win32;
using PGK.Extensions;
using Redemption;
using Exception = System.Exception;

namespace Elledex.Core.OutlookHelper
{
    public static partial class OutlookController
    {
        /// <summary>
        /// Does nothing for a null item or one with an empty EntryID. Any unexpected error is
        /// logged and not rethrown.
        /// </summary>
        private static void CheckOlContactItemIsConflict(ref RDOContactItem olItem)
        {
            // Declared outside the try blocks so the finally below can release it even when the
            // folder lookup throws, in which case it is still null.
            RDOFolder aErrorFolder = null;
            try
            {
                if (olItem.IsNotNull() && olItem.EntryID.IsNotEmpty())
                {
                    // PST stores (ANSI or Unicode) and BCM stores are left alone. Every other
                    // store kind goes through both cleanup phases below.
                    switch (olItem.Store.StoreKind)
                    {
                        case TxStoreKind.skPstAnsi:
                        case TxStoreKind.skPstUnicode:
                        case TxStoreKind.skBCM:
                            break;
                        default:
                            try
                            {
                                // Set only when at least one copy was deleted, so the item is
                                // rewritten and saved only if something actually changed.
                                var lDeleteConflictItems = false;
                                foreach (var lConflictItem in olItem.GetConflictItems<RDOContactItem>())
                                {
                                    try
                                    {
                                        // A failure on one copy is swallowed so the remaining
                                        // copies are still tried.
                                        lConflictItem.Delete();
                                        lDeleteConflictItems = true;
                                    }
                                    catch (Exception ex)
                                    {
                                    }
                                }

                                if (lDeleteConflictItems)
                                {
                                    // Clears the item's conflict-items property now that its
                                    // copies are gone, then persists the item.
                                    olItem[MAPITags.PR_CONFLICT_ITEMS] = null;
                                    olItem.Save();
                                }
                            }
                            catch (Exception ex)
                            {
                                MiscellaneousExtension.Save(ex, "");
                            }

                            // Runs even if the first phase failed, because that phase has its own
                            // catch.
                            try
                            {
                                try
                                {
                                    aErrorFolder = olItem.Session.GetDefaultFolder(rdoDefaultFolders.olFolderConflicts);

                                    // Builds a DASL filter of the form "<search key property> =
                                    // '<this item's search key as text>'", so only
                                    // Conflicts-folder items sharing this contact's search key are
                                    // returned.
                                    foreach (RDOMail lItem in aErrorFolder.GetItems<RDOFolder, RDOMail>(string.Format("{0} = '{1}'",
                                        MAPITags.PR_SEARCH_KEY.GetDASLPropFilter(),
                                        OutlookExtension.BinaryFieldToString(olItem, MAPITags.PR_SEARCH_KEY)), true))
                                    {
                                        try
                                        {
                                            // Delete errors are logged per item and the loop
                                            // continues.
                                            lItem.Delete();
                                        }
                                        catch (Exception ex)
                                        {
                                            MiscellaneousExtension.Save(ex, "");
                                        }
                                    }
                                }
                                catch (Exception ex)
                                {
                                }
                            }
                            finally
                            {
                                OutlookExtension.ReleaseCom(ref aErrorFolder);
                            }

                            break;
                    }
                }
            }
            catch (Exception aError)
            {
                MiscellaneousExtension.Save(aError, "");
            }
        }

        /// <summary>
        /// Returns true for a null item, or when at least one conflict entry has a non-null item;
        /// in that case the user is warned and taken to the item first. Returns false when there
        /// are no conflicts, when the registry switch clears them, when no entry has an item, or
        /// when any exception escapes.
        /// </summary>
        private static bool CheckItemIsConflict(RDOMail olItem)
        {
            try
            {
                if (olItem.IsNull())
                    return true;

                var lConflicts = olItem.Conflicts;
                if (lConflicts.Count > 0)
                {
                    // Opens the key read-only under HKEY_CURRENT_USER. A missing key yields null,
                    // and the switch check is skipped.
                    var lRegistry = My.MyProject.Computer.Registry.CurrentUser.OpenSubKey(
                        "Software\\Outlook Elledex");

                    try
                    {
                        // A missing value defaults to false. When the value is true, the conflicts
                        // are dropped from the item and saved, and the item is reported as
                        // conflict-free.
                        if (lRegistry.IsNotNull() && Conversions.ToBoolean(lRegistry.GetValue("IgnoreLastCheckConflict",
                            false)))
                        {
                            olItem[MAPITags.PR_CONFLICT_ITEMS] = null;
                            olItem.Save();
                            return false;
                        }
                    }
                    finally
                    {
                        if (lRegistry != null)
                            lRegistry.Dispose();
                    }

                    var lAreRelevantConflicts = false;
                    var lCount = lConflicts.Count;
                    // The conflict collection is 1-based. With Count = 2, Item(1) and then Item(2)
                    // are checked, and the loop stops at the first entry with a non-null item.
                    for (var i = 1; i <= lCount; i++)
                    {
                        if (lConflicts.Item(i).Item.IsNotNull())
                        {
                            lAreRelevantConflicts = true;
                            break;
                        }
                    }

                    // Passed through an object variable because ReleaseComObject takes a ref
                    // object; the result is cast back afterwards.
                    object conflictsObject = lConflicts;
                    OutlookExtension.ReleaseComObject(ref conflictsObject);
                    lConflicts = (Redemption.RDOConflicts) conflictsObject;

                    // A conflict list whose entries all lack an item is treated as no conflict.
                    if (lAreRelevantConflicts == false)
                        return false;

                    Common.flagCancelShowItemForm = true;
                    // Tells the user, in German, that the item has a conflict that cannot be
                    // resolved automatically and must be opened from the Outlook view.
                    ControlExtension.ShowMsgBox(
                        "Das Element hat einen Konflikt. Dieser kann nicht automatisch gelöst werden. Bitte öffnen Sie das Element über die Outlook-Ansicht und lösen Sie den Konflikt!");
                    // Reads the parent folder's EntryID and StoreID by late binding, looks the
                    // folder up in the session, and opens a new explorer on it.
                    var lOlFolder = Common.OutlookInstance.Session.GetFolderFromID(
                            Conversions.ToString(
                                NewLateBinding.LateGet(olItem.Parent, null, "EntryID", new object[0], null, null,
                                    null)),
                            RuntimeHelpers.GetObjectValue(NewLateBinding.LateGet(olItem.Parent, null, "StoreID",
                                new object[0], null, null,
                                null))).GetExplorer(
                        RuntimeHelpers.GetObjectValue(Type.Missing));
                    var lViews = lOlFolder.CurrentFolder.Views;
                    View lView = null;
                    try
                    {
                        try
                        {
                            // Uses a binary, case-sensitive name comparison; if several views are
                            // named "Liste", the last match wins.
                            foreach (View lView1 in lViews)
                            {
                                if (Operators.CompareString(lView1.Name, "Liste", false) == 0)
                                    lView = lView1;
                            }

                            // If no such view exists, a table view is created and saved for this
                            // folder and this user only.
                            if (lView.IsNull())
                                lView = lViews.Add("Liste", OlViewType.olTableView,
                                    OlViewSaveOption.olViewSaveOptionThisFolderOnlyMe);

                            lOlFolder.CurrentView = lView;
                            lOlFolder.Activate();
                            lOlFolder.WindowState = OlWindowState.olMaximized;
                            // Selecting the item is done only on Outlook versions newer than 2007.
                            if (Common.OutlookVersion > Common.OutlookVersions.Outlook2007)
                            {
                                lOlFolder.ClearSelection();
                                lOlFolder.AddToSelection(olItem);
                            }
                        }
                        catch (Exception ex)
                        {
                            //Do nothing;
                        }
                    }
                    finally
                    {
                        // Releases the view and views COM objects whether setup succeeded or not;
                        // a failure during setup still ends in returning true.
                        object viewObject = lView;
                        OutlookExtension.ReleaseComObject(ref viewObject);
                        lView = (View) viewObject;
                        object viewsObject = lViews;
                        OutlookExtension.ReleaseComObject(ref viewsObject);
                        lViews = (Views) viewsObject;
                    }

                    return true;
                }

                return false;
            }
            catch (Exception ex)
            {
                return false;
            }
        }

        /// <summary>
        /// Nulls eight named properties and ignores any failure. No Save is called here, so the
        /// change is only in memory until the item is saved elsewhere.
        /// </summary>
        private static void DeleteFormDescription(RDOMail olItem)
        {
            try
            {
                // Each tag comes from GetIDsFromNames for a namespace GUID and a numeric ID, with
                // a constant added before it is used as the property index.
                olItem[olItem.GetIDsFromNames("{00062008-0000-0000-C000-000000000046}", 34112) + 258] = null;
                olItem[olItem.GetIDsFromNames("{00062008-0000-0000-C000-000000000046}", 34113) + 258] = null;
                olItem[olItem.GetIDsFromNames("{00062008-0000-0000-C000-000000000046}", 34063) + 258] = null;
                olItem[olItem.GetIDsFromNames("{00062008-0000-0000-C000-000000000046}", 34067) + 258] = null;
                olItem[olItem.GetIDsFromNames("{00062008-0000-0000-C000-000000000046}", 34075) + 258] = null;
                olItem[olItem.GetIDsFromNames("{00062008-0000-0000-C000-000000000046}", 34080) + 258] = null;
                // These two use string names in a second namespace and add a different constant.
                olItem[olItem.GetIDsFromNames("{00020329-0000-0000-C000-000000000046}", "VorgangHistorie") + 31] = null;
                olItem[olItem.GetIDsFromNames("{00020329-0000-0000-C000-000000000046}", "BodyBackup") + 31] = null;
            }
            catch (Exception ex)
            {
                //Do nothing;
            }
        }
    }
}
