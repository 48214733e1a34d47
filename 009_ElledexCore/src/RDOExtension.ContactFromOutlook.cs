/*
 * Resolves Outlook entry IDs to contact data, turns S/MIME-encrypted contacts into plain ones, and
 * applies the per-message MarkOrDelete overload to a batch of mails. The lookup and batch methods
 * each open their own session through CreateRDOSession bound to the Outlook session, and release
 * the COM objects they obtained in finally blocks. Errors are swallowed through ProjectData
 * set/clear, so callers get null or their input back instead of an exception; outer failures are
 * also logged through Save.
 */
using System.Collections.Generic;
using System;
using System.Reflection;
using Elledex.Core;
using Elledex.Core.Items;
using Microsoft.VisualBasic.CompilerServices;
using Microsoft.Win32;
using System.Runtime.CompilerServices;
using DevExpress.XtraEditors;
using Elledex.Transfer;
using System.Windows.Forms;
using Redemption;

namespace Elledex.Core
{
    public static partial class RDOExtension
    {

        /// <summary>
        /// Tries the ID as a message first, then as an address entry: a linked contact goes through
        /// GetContactItem, otherwise a ContactItem is filled from the entry's own fields. Returns
        /// null for an empty ID or when neither lookup yields anything.
        /// </summary>
        public static ContactItem TryGetContactItemFromOutlook(string entryID)
        {
            RDOSession oRDOSession = null;
            Redemption.RDOMail rdomail = null;
            RDOAddressEntry rDOAddressEntry = null;
            if (entryID.IsEmpty())
                return null;
            try
            {
                try
                {
                    oRDOSession = CreateRDOSession(useOutlookSession: true);
                    try
                    {
                        // An ID that is not a message makes this throw; the catch below swallows
                        // it so control falls through to the address-entry lookup.
                        rdomail = oRDOSession.GetMessageFromID(entryID, Missing.Value, Missing.Value);

                        if (rdomail.IsNotNull())
                            return GetContactItem(rdomail);
                    }
                    catch (Exception ex)
                    {
                        ProjectData.SetProjectError(ex);
                        ProjectData.ClearProjectError();
                    }
                    finally
                    {
                        // Released here because the same variable is reused for the entry's
                        // contact further down.
                        OutlookExtension.ReleaseCom(ref rdomail);
                    }

                    rDOAddressEntry = oRDOSession.GetAddressEntryFromID(entryID, Missing.Value);
                    if (rDOAddressEntry.IsNotNull())
                    {
                        rdomail = (RDOMail)rDOAddressEntry.GetContact();
                        // No contact is linked to the entry, so its name, SMTP address, phones,
                        // department and company are copied directly.
                        if (rdomail.IsNull())
                        {
                            var unknownContactItem = (RDOAddressEntry)rDOAddressEntry;
                            var contactItem = new ContactItem();
                            contactItem.BeginEdit();
                            contactItem.EntryID = unknownContactItem.EntryID;
                            contactItem.ContactTelephonePhoneNumbers.BusinessTelephoneNumber =
                                unknownContactItem.BusinessTelephoneNumber;
                            contactItem.Email1Address = unknownContactItem.SMTPAddress;
                            contactItem.FullName = unknownContactItem.Name;
                            contactItem.FirstName = unknownContactItem.FirstName;
                            contactItem.LastName = unknownContactItem.LastName;
                            contactItem.Department = unknownContactItem.Department;
                            contactItem.CompanyName = unknownContactItem.CompanyName;
                            contactItem.ContactTelephonePhoneNumbers.MobileTelephoneNumber =
                                unknownContactItem.MobileTelephoneNumber;
                            // FileAs gets the entry's Name, the same value as FullName.
                            contactItem.FileAs = unknownContactItem.Name;
                            return contactItem;
                        }

                        return GetContactItem(rdomail);
                    }
                }
                catch (Exception ex)
                {
                    ProjectData.SetProjectError(ex);
                    ex.Save("");
                    ProjectData.ClearProjectError();
                }

                // Reached when the address entry is null or after a logged exception.
                return null;
            }
            finally
            {
                OutlookExtension.ReleaseCom(ref rDOAddressEntry);
                OutlookExtension.ReleaseCom(ref rdomail);
                OutlookExtension.ReleaseCom(ref oRDOSession);
            }
        }

        /// <summary>
        /// Only items with message class IPM.Contact.SMIME are converted; null or any other class
        /// is returned unchanged. The decrypted HTML body is read, the class is rewritten to
        /// IPM.Contact and saved, the item is reopened and the body written back and saved again.
        /// On an exception, whatever rdomail refers to at that moment is returned.
        /// </summary>
        public static RDOMail TryGetEnryptedRDOContact(RDOMail rdomail)
        {
            if (rdomail.IsNull() || !(rdomail.MessageClass == "IPM.Contact.SMIME"))
                return rdomail;
            Redemption.RDOMail result;
            Redemption.RDOMail decrypted = null;
            try
            {
                // IDs are captured before the class change so the saved message can be reopened by
                // them afterwards.
                string entryID = rdomail.EntryID;
                string storeID = GetStoreID(rdomail);
                decrypted = Decrypt(rdomail);
                var htmlBody = decrypted.HTMLBody;
                rdomail.MessageClass = "IPM.Contact";
                rdomail.Save();
                // Reopening gives a fresh instance after the class change is saved, and the body
                // is written onto that instance.
                rdomail = rdomail.Session.GetMessageFromID(entryID, storeID, Missing.Value);
                rdomail.HTMLBody = htmlBody;
                rdomail.Save();
                result = rdomail;
                return result;
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                ProjectData.ClearProjectError();
            }
            finally
            {
                // The decrypted copy is released through an object reference and the result cast
                // back into the typed variable.
                object comObject = decrypted;
                OutlookExtension.ReleaseComObject(ref comObject);
                decrypted = (RDOMail)comObject;
            }

            result = rdomail;
            return result;
        }

        /// <summary>
        /// All mails share one session; each is reopened by its EntryID and passed on with the
        /// DeleteMail and DisableSetFlagStatusMail settings. A failing mail is logged and the loop
        /// goes on with the next one.
        /// </summary>
        public static void MarkOrDelete(IEnumerable<MailItem> obj)
        {
            RDOSession rdoSessionCloseWithOutlook = null;
            try
            {
                try
                {
                    rdoSessionCloseWithOutlook = CreateRDOSession(useOutlookSession: true);
                    foreach (var mailItem in obj)
                    {
                        RDOMail rDOMail = null;
                        try
                        {
                            rDOMail = rdoSessionCloseWithOutlook.GetMessageFromID(mailItem.EntryID, Missing.Value, Missing.Value);
                            MarkOrDelete(rDOMail, Common.OIConfig.DeleteMail, Common.OIConfig.DisableSetFlagStatusMail, true);
                        }
                        catch (Exception ex)
                        {
                            ProjectData.SetProjectError(ex);
                            // The log text carries the mail's subject so the failing item can be
                            // identified.
                            ex.Save("Betreff: {0}".FormatWith(mailItem.Subject));
                            ProjectData.ClearProjectError();
                        }
                        finally
                        {
                            OutlookExtension.ReleaseCom(ref rDOMail);
                        }
                    }
                }
                catch (Exception ex)
                {
                    ProjectData.SetProjectError(ex);
                    ex.Save("");
                    ProjectData.ClearProjectError();
                }
            }
            finally
            {
                // The shared session is released only after the whole batch, even if the loop
                // itself failed.
                OutlookExtension.ReleaseCom(ref rdoSessionCloseWithOutlook);
            }
        }
    }
}
