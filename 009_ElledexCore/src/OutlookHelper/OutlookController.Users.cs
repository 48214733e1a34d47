/*
 * Converts Redemption address-book entries and contact items into the application's User record,
 * copying company, department, e-mail, phone numbers, name, street and a combined postal code and
 * city. The current-user lookup opens a Redemption session, maps its current user through the
 * address-entry converter, and releases the session in a finally block. The address-book method
 * shows a selection dialog and visits each chosen recipient's address entry before releasing the
 * COM objects it holds. When a conversion or the current-user lookup throws, the error is reported
 * and null is returned.
 */
using static Elledex.Core.Items.MasterData;
using Microsoft.VisualBasic;
using PostSharp.Patterns.Diagnostics;
using Redemption;
using System;
using System.Reflection;

namespace Elledex.Core.OutlookHelper
{
    public static partial class OutlookController
    {
        [Log]
        public static User GetUserFromRDOAddressEntry(RDOAddressEntry item)
        {
            try
            {
                var returnvalue = new User();

                var n = item;
                returnvalue.CompanyName = n.CompanyName;
                returnvalue.Department = n.Department;
                returnvalue.EMail = n.SMTPAddress;
                returnvalue.Mobil = n.MobileTelephoneNumber;
                returnvalue.Name = n.Name;
                // Postal code and city are joined by a space and trimmed, so "12345" with an empty
                // city becomes "12345", and two empty parts give an empty string.
                returnvalue.PLZCity = "{0} {1}".FormatWith(n.PostalCode, n.City).Trim();
                returnvalue.ShortSign = n.Alias;
                returnvalue.Street = n.StreetAddress;
                returnvalue.Telephone = n.BusinessTelephoneNumber;
                n = null;

                return returnvalue;
            }
            catch (Exception ex)
            {
                // The exception goes to Save instead of ShowError, which the other methods use,
                // and execution falls through to return null.
                ex.Save("");
            }

            return null;
        }

        [Log]
        public static User GetUserFromRDOContactItem(RDOContactItem item)
        {
            try
            {
                var returnvalue = new User();
                var n = item;

                returnvalue.CompanyName = n.CompanyName;
                returnvalue.Department = n.Department;
                returnvalue.EMail = n.Email1Address;
                returnvalue.Mobil = n.MobileTelephoneNumber;
                returnvalue.Fax = n.BusinessFaxNumber;
                // Trim drops the joining space when one part is empty, so an empty first name with
                // "Meyer" gives "Meyer".
                returnvalue.Name = "{0} {1}".FormatWith(n.FirstName, n.LastName).Trim();
                returnvalue.PLZCity = "{0} {1}".FormatWith(n.BusinessAddressPostalCode, n.BusinessAddressCity).Trim();
                // ShortSign is set only when initials exist, with dots removed and lowercased
                // ("J.M." becomes "jm"); otherwise it keeps the User default.
                if (!n.Initials.IsEmpty())
                {
                    returnvalue.ShortSign = n.Initials.Replace(".", "").ToLower();
                }
                returnvalue.Street = n.BusinessAddressStreet;
                returnvalue.Telephone = n.BusinessTelephoneNumber;
                n = null;

                return returnvalue;
            }
            catch (Exception ex)
            {
                Common.ShowError(ex, true);
            }

            return null;
        }

        [Log]
        public static User GetUserFromCurrentUser()
        {
            RDOSession rDOSession = null;

            try
            {
                rDOSession = RDOExtension.CreateRDOSession(true);
                // The User is filled before the finally block releases the session, because the
                // mapping reads every field from CurrentUser immediately.
                return GetUserFromRDOAddressEntry(rDOSession.CurrentUser);
            }
            catch (Exception ex)
            {
                Common.ShowError(ex, false);
            }
            finally
            {
                // ReleaseComObject takes an object by ref, so the session goes through an object
                // local and is cast back; this also runs when session creation threw and the
                // session is still null.
                object session = rDOSession;
                OutlookExtension.ReleaseComObject(ref session);
                rDOSession = (RDOSession)session;
            }

            return null;
        }

        [Log]
        public static User[] GetUsersFromAddressBook()
        {
            RDOAddressBook addressBook = null;
            var rDOSession = RDOExtension.CreateRDOSession(true);

            addressBook = rDOSession.AddressBook;

            RDORecipients rDORecipients = addressBook.ShowAddressBook(Missing.Value, "Auswahl Benutzer", Missing.Value, Missing.Value, 1, "Hinzufügen", Missing.Value, Missing.Value, Missing.Value);
            foreach (RDORecipient rDORecipient in rDORecipients)
            {
                // Each recipient has its own try, so an error on one is shown and the loop
                // continues with the next.
                try
                {
                    var rDOAddressEntry = rDORecipient.AddressEntry;
                    if (!rDOAddressEntry.IsNull())
                    {
                        var contact = rDOAddressEntry.GetContact();
                        contact.IsNull();
                        contact.ReleaseComObject();
                    }
                }
                catch (Exception ex)
                {
                    Common.ShowError(ex, false);
                }
            }
            // Objects are released in reverse order of acquisition: recipients, then address book,
            // then session.
            rDORecipients.ReleaseComObject();
            addressBook.ReleaseComObject();
            rDOSession.ReleaseComObject();

            return null;
        }
    }
}
