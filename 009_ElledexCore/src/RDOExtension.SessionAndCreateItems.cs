/*
 * Creates Redemption MAPI sessions and new items in configured Outlook folders, and releases COM
 * objects. CreateRDOSession either attaches to the running Outlook session's MAPI object or logs
 * on to the configured profile. If that route throws, it tries the other one. CreateRDOItem opens
 * a folder by entry and store ID and adds an item whose message class depends on the folder's
 * default item type. On a specific COM error it reinitialises the shared session and calls itself
 * again. CreateTaskItem lets the user pick a task folder and hands it to CreateRDOItem.
 */
using System;
using Elledex.Core.Configuration;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Redemption;
using System.Collections.Generic;

namespace Elledex.Core
{
    [StandardModule]
    [HideModuleName]
    public static partial class RDOExtension
    {
        /// <summary>
        /// Each element is released through OutlookExtension.ReleaseComObject. Only after the loop
        /// is the sequence treated as a List&lt;T&gt; and emptied, so callers are left holding an
        /// empty list.
        /// </summary>
        public static void ReleaseComObjects<T>(IEnumerable<T> obj) where T : _MAPIProp
        {
            IEnumerator<T> enumerator = default;
            try
            {
                enumerator = obj.GetEnumerator();
                while (enumerator.MoveNext())
                {
                    var o = enumerator.Current;
                    object tmp = o;
                    OutlookExtension.ReleaseComObject(ref tmp);
                    Conversions.ToGenericParameter<T>(tmp);
                }
            }
            finally
            {
                enumerator?.Dispose();
            }

            obj.CastAs<List<T>>().Clear();
        }


        public static RDOSession CreateRDOSession(bool useOutlookSession = true)
        {
            var Session = RDOLoader.CreateRDOSession();


            // A false argument can still be overridden to true when the configured licence name
            // contains "belnofen".
            if (!useOutlookSession)
                useOutlookSession = Common.OIConfig?.LizenzName
                    .ContainsEquivalenceTo("belnofen") == true;

            // If the chosen route throws, the exception is saved and the opposite route is tried
            // once. An exception from that second attempt propagates to the caller.
            try
            {
                if (useOutlookSession)
                    Session.MAPIOBJECT = Common.OutlookInstance
                        .Session.MAPIOBJECT;
                else
                    Session.Logon(Common.OlProfileName, Type.Missing,
                        Type.Missing, Type.Missing,
                        Type.Missing, Type.Missing);
            }
            catch (Exception ex)
            {
                ex.SaveIfDebugmodus();

                {
                    if (!useOutlookSession)
                        Session.MAPIOBJECT = Common.OutlookInstance
                            .Session.MAPIOBJECT;
                    else
                        Session.Logon(Common.OlProfileName,
                            Type.Missing, Type.Missing, Type.Missing,
                            Type.Missing,
                            Type.Missing);
                }
            }

            return Session;
        }

        /// <summary>
        /// Shared by all calls to CreateRDOItem and incremented on each retry. Once it reaches 10,
        /// later errors of the matching kind are shown instead of retried.
        /// </summary>
        private static int retryCount;

        public static IRDOMail CreateRDOItem(RDOSession session,
            Config.OutlookConfig.OLFolderConfig oiFolder)
        {
            if (oiFolder.IsNull())
                return null;
            {
                RDOFolder Folder = null;
                RDOItems Items = null;
                try
                {
                    try
                    {
                        Folder =
                            session.GetFolderFromID(oiFolder.EntryID,
                                oiFolder.StoreID, Type.Missing);
                        Items = Folder.Items;
                        // Folders whose default item type is not mail, contact or task fall
                        // through the switch, and the method returns null at the end.
                        switch (Folder.DefaultItemType)
                        {
                            case (int)RDOLoader.rdoItemType.olMailItem:
                            {
                                return Items.Add();
                            }

                            case (int)RDOLoader.rdoItemType.olContactItem:
                            {
                                // The comparison is case-sensitive, since ignoreCase is false. A
                                // folder whose default class is exactly this custom class gets
                                // plain IPM.Contact items. Any other contact folder gets items of
                                // its own default class.
                                if (string.Compare(
                                        Folder.DefaultMessageClass,
                                        "IPM.Contact.Outlook Elledex Adresse",
                                        false) == 0)
                                    return Items.Add("IPM.Contact");
                                else
                                    return
                                        Items.Add(Folder
                                            .DefaultMessageClass);
                            }

                            case (int)RDOLoader.rdoItemType.olTaskItem:
                            {
                                return Items.Add("IPM.Task");
                            }
                        }
                    }
                    catch (System.Runtime.InteropServices.COMException
                           comexception)
                    {
                        ProjectData.SetProjectError(comexception);
                        // Retries only when the message contains this code and fewer than 10
                        // retries have been counted. Example: after the tenth retry retryCount is
                        // 10, so the next such error is shown instead.
                        if (comexception.Message.Contains("0x800706BA") &
                            retryCount < 10)
                        {
                            //Wartendauer=500, Initsession wiederholen
                            System.Threading.Thread.Sleep(500);
                            checked
                            {
                                retryCount += 1;
                            }

                            // The retry uses the freshly initialised Common.RDOSession, not the
                            // session passed in.
                            Common.InitializeMAPISession();

                            var result = CreateRDOItem(Common.RDOSession, oiFolder);
                            ProjectData.ClearProjectError();
                            return result;
                        }
                        else
                            comexception.Show();

                        ProjectData.ClearProjectError();
                    }
                    catch (Exception exception)
                    {
                        ProjectData.SetProjectError(exception);
                        {
                            exception.Show();
                        }
                        ProjectData.ClearProjectError();
                    }
                }
                finally
                {
                    // This finally block runs even after a successful return of Items.Add. The
                    // folder and its item collection are therefore released each time, while the
                    // returned item itself is left to the caller.
                    object tmp = Items;
                    OutlookExtension.ReleaseComObject(ref tmp);
                    tmp = Folder;
                    OutlookExtension.ReleaseComObject(ref tmp);
                }
            }

            return null;
        }


        public static RDOTaskItem CreateTaskItem(this RDOSession session,
            string folderPath = "")
        {
            var oiFolder = OlFolderSelectionForm.ShowOlFolderSelectionForm(
                OlFolderSelectionForm.OlFolderType.Task,
                false, folderPath);
            // A null from CreateRDOItem passes through the cast as null. A folder choice that
            // yields a non-task item makes the cast throw.
            return (RDOTaskItem)CreateRDOItem(session, oiFolder);
        }
    }
}
