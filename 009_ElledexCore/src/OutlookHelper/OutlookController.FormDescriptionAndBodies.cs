/*
 * Works with Outlook items through the Redemption library and Outlook interop: it clears form
 * descriptions across every item of a user-picked folder, reads an item's RTF body by entry ID,
 * computes a contact's display names through a temporary Outlook contact, and deletes a message by
 * entry ID. Redemption sessions are attached to the running Outlook session's MAPI object rather
 * than logging on separately. Each COM object obtained is handed to
 * OutlookExtension.ReleaseComObject once used, mostly in finally blocks. The async methods run the
 * synchronous lookups on the thread pool.
 */
using Microsoft.VisualBasic.CompilerServices;
using PostSharp.Patterns.Diagnostics;
using Redemption;
using System;
using System.Threading.Tasks;

namespace Elledex.Core.OutlookHelper
{
    public static partial class OutlookController
    {
        [Log]
        public static void DeleteFormDescription()
        {
            var rdoFolder = default(Redemption.RDOFolder);
            object comObject;
            Redemption.MAPIUtils rdoMapiUtils = RDOLoader.CreateMAPIUtils();
            Redemption.RDOSession rdoSession = RDOLoader.CreateRDOSession();
            var olApp = new Microsoft.Office.Interop.Outlook.Application();
            try
            {
                // Sharing Outlook's MAPIOBJECT makes the Redemption session use the same profile,
                // so PickFolder shows that profile's folders.
                rdoSession.MAPIOBJECT = olApp.Session.MAPIOBJECT;
                rdoFolder = rdoSession.PickFolder();
                // The count is read once, so items added or removed during the loop do not change
                // how many indices are visited.
                int itmesCount = rdoFolder.Items.Count;
                // Redemption item collections are 1-based, so the loop runs from 1 through the
                // count inclusive.
                for (int i = 1, loopTo = itmesCount; i <= loopTo; i++)
                {
                    var rxMail = rdoFolder.Items.Item(i);
                    DeleteFormDescription(rxMail);
                    rxMail.Save();
                    comObject = rxMail;
                    // Releasing each item inside the loop keeps COM references from piling up when
                    // the folder holds thousands of items.
                    OutlookExtension.ReleaseComObject(ref comObject);
                    // Progress prompt: with 2500 items a box appears at 1000 and at 2000.
                    if (i % 1000 == 0)
                        ControlExtension.ShowMsgBox(Conversions.ToString(i));
                }
            }
            catch (System.Exception ex)
            {
                MiscellaneousExtension.Show(ex, "");
            }
            finally
            {
                comObject = rdoFolder;
                OutlookExtension.ReleaseComObject(ref comObject);
                comObject = rdoSession;
                OutlookExtension.ReleaseComObject(ref comObject);
                // Cleanup is called on the MAPI utilities before their COM reference is released.
                rdoMapiUtils.Cleanup();
                comObject = rdoMapiUtils;
                OutlookExtension.ReleaseComObject(ref comObject);
                comObject = olApp;
                OutlookExtension.ReleaseComObject(ref comObject);
            }
        }

        [Log]
        public static string GetRTFBodyFromItem(string entryID)
        {
            string functionReturnValue;
            Redemption.RDOMail rdoDoc = default;
            object comObject;
            try
            {
                rdoDoc = GetRDOItem(entryID);
                // The return inside try still passes through finally, so the item is released on
                // success too.
                functionReturnValue = rdoDoc.RTFBody;
                return functionReturnValue;
            }
            catch (System.Exception)
            {
                // Any failure, including an unknown entry ID, yields an empty string, which
                // callers cannot tell apart from an empty body.
                functionReturnValue = "";
            }
            finally
            {
                comObject = rdoDoc;
                OutlookExtension.ReleaseComObject(ref comObject);
            }

            return functionReturnValue;
        }

        [Log]
        public static async Task<string> GetRTFBodyFromItemAsync(string entryID, string storeID)
        {
            return await Task.Run(() =>
            {
                return GetRTFBodyFromItem(entryID);
            });
        }

        [Log]
        public static void GetCompanyAndFullName(Elledex.Core.Items.ContactItem contact)
        {
            Microsoft.Office.Interop.Outlook.ContactItem newItem;
            Elledex.Core.Items.ContactItem contactItem;
            object comObject;
            try
            {
                // A throwaway Outlook contact is filled with the name parts so that Outlook itself
                // builds CompanyAndFullName and FullName.
                newItem = (Microsoft.Office.Interop.Outlook.ContactItem)Elledex.Core.Common.OutlookInstance.CreateItem(Microsoft.Office.Interop.Outlook.OlItemType.olContactItem);
                contactItem = contact;
                newItem.Title = contactItem.Title;
                newItem.FirstName = contactItem.FirstName;
                newItem.LastName = contactItem.LastName;
                newItem.CompanyName = contactItem.CompanyName;
                ((Thinktecture.DataObjectModel.DataObject)contactItem).BeginEdit();
                contactItem.Title = newItem.Title;
                contactItem.FirstName = newItem.FirstName;
                contactItem.LastName = newItem.LastName;
                contactItem.CompanyAndFullName = newItem.CompanyAndFullName;
                contactItem.FullName = newItem.FullName;
                contactItem = null;
                // Closing with olDiscard keeps the temporary contact from ever being saved to a
                // folder.
                newItem.Close(Microsoft.Office.Interop.Outlook.OlInspectorClose.olDiscard);
                comObject = newItem;
                OutlookExtension.ReleaseComObject(ref comObject);
            }
            catch (System.Exception ex)
            {
                // Errors are reported through ShowError and not rethrown, so the contact keeps
                // whatever fields were set before the failure.
                Elledex.Core.Common.ShowError(ex, true);
            }
        }

        [Log]
        public static async Task<string> GetHtmlFromMSGAsync(string filePath, bool isDraftMail)
        {
            return await Task.Run(() => { return GetHtmlFromMSG(filePath, isDraftMail); });
        }

        [Log]
        public static bool DeleteOlMailItemHard(string entryID)
        {
            bool functionReturnValue = false;
            Redemption.RDOSession rdoSession = null;
            Redemption.RDOMail rdoMail = null;
            object comObject;
            // An empty entry ID returns false without creating a session.
            if (entryID.IsNotEmpty())
            {
                try
                {
                    rdoSession = RDOLoader.CreateRDOSession();
                    rdoSession.MAPIOBJECT = Common.OutlookInstance.Session.MAPIOBJECT;
                    rdoMail = rdoSession.GetMessageFromID(entryID);
                    // The flag 2 is passed to Delete unchanged; true is returned only when no
                    // exception was thrown.
                    rdoMail.Delete(2);
                    functionReturnValue = true;
                }
                catch (System.Exception)
                {
                    functionReturnValue = false;
                }
                finally
                {
                    comObject = rdoSession;
                    OutlookExtension.ReleaseComObject(ref comObject);
                    comObject = rdoMail;
                    OutlookExtension.ReleaseComObject(ref comObject);
                }
            }

            return functionReturnValue;
        }
    }
}
