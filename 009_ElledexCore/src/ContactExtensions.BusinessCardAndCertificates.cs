/*
 * Extension helpers for contact items that forward a contact as a business card, pick the address
 * for a mail-to link, and read, add or remove the X.509 certificates kept in a contact's
 * multi-valued binary MAPI property. The certificate add and remove methods both load the current
 * list through GetCertificatesFromOLContact, rebuild it as an object array of raw certificate
 * bytes, and write the whole array back, replacing the earlier value.
 */
using static Elledex.Core.Common;
using Elledex.Core.Items;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Security.Cryptography;
using System.Security.Cryptography.X509Certificates;
using static PGK.Extensions.MiscellaneousExtension;
using static PGK.Extensions.StringExtensions;

namespace Elledex.Core
{
    public static partial class ContactExtensions
    {

        public static void ForwardAsBusinessCard(ContactItem obj)
        {
            Microsoft.Office.Interop.Outlook.ContactItem contWeiterleiten = default;
            try
            {
                // Reopens the live Outlook contact from the wrapper's EntryID and StoreID so the
                // Outlook ForwardAsBusinessCard call can run on it.
                contWeiterleiten = (Microsoft.Office.Interop.Outlook.ContactItem)OutlookInstance.Session.GetItemFromID(obj.EntryID, obj.StoreID);
                if (contWeiterleiten != null)
                {
                    var t = contWeiterleiten.ForwardAsBusinessCard();
                    if (t != null)
                    {
                        // Missing.Value leaves the optional modal argument of Display at its
                        // default.
                        t.Display(System.Reflection.Missing.Value);
                    }
                }
            }
            catch (Exception ex)
            {
                // The Visual Basic project error state is set around showing the exception and
                // then cleared.
                ProjectData.SetProjectError(ex);
                ex.Show("");
                ProjectData.ClearProjectError();
            }
            finally
            {
                // Runs on success and failure alike, so the COM reference taken above is always
                // handed to ReleaseCom.
                OutlookExtension.ReleaseCom(ref contWeiterleiten);
            }
        }

        public static string GetMailToStringAndCheckGKonfig(this ContactItem obj)
        {
            // With SendMailEmail1 set, only the trimmed Email1Address is used (null when that
            // address is null); otherwise GetMailToString decides.
            if (OIConfig.SendMailEmail1)
                return obj.Email1Address?.Trim();
            else
                return obj.GetMailToString();
        }

        /// <summary>
        /// The certificates stored on an Outlook contact (PR_USER_X509_CERTIFICATE, a list of DER
        /// blobs); none when the contact has no such property.
        /// </summary>
        public static List<X509Certificate2> GetCertificatesFromOLContact(Microsoft.Office.Interop.Outlook.ContactItem olContact)
        {
            object value;
            try
            {
                value = olContact.PropertyAccessor.GetProperty("http://schemas.microsoft.com/mapi/proptag/0x3A701102");
            }
            catch (System.Runtime.InteropServices.COMException)
            {
                return new List<X509Certificate2>();
            }
            // A value that is not an object array gives an empty list, and OfType drops any entry
            // that is not a byte array before each one is parsed.
            return ((value as object[]) ?? new object[0]).OfType<byte[]>().Select(raw => new X509Certificate2(raw)).ToList();
        }

        public static void AddCertificateToContactItem(Microsoft.Office.Interop.Outlook.ContactItem olContact, string filePath)
        {
            // The lambda returns its input unchanged, so certificate bytes are stored exactly as
            // GetRawCertData returns them.
            RawDataTransform<byte[], byte[]> customFuncVariable = x => x;
            var certs = GetCertificatesFromOLContact(olContact);
            var oldValue = olContact.PropertyAccessor.GetProperty("http://schemas.microsoft.com/mapi/proptag/0x3A701102");
            var certificate = new X509Certificate2(filePath);

            foreach (var cert in certs)
            {
                // A certificate counts as already present only when serial number, thumbprint and
                // subject all match; throwing here means nothing is written.
                if (cert.SerialNumber.Equals(certificate.SerialNumber) && cert.Thumbprint.Equals(certificate.Thumbprint) && cert.Subject.Equals(certificate.Subject))
                {
                    // if above is true, certificate was already added
                    throw new Exception("Zertifikat bereits vorhanden!");
                }
            }

            // The new certificate goes first, then the existing ones in read order: adding C to
            // [A, B] stores [C, A, B].
            var newValue = customFuncVariable(certificate.GetRawCertData());
            List<object> newValueList = new List<object>();
            newValueList.Add(newValue);

            foreach (var c in certs)
            {
                newValueList.Add(customFuncVariable(c.GetRawCertData()));
            }

            olContact.PropertyAccessor.SetProperty("http://schemas.microsoft.com/mapi/proptag/0x3A701102", newValueList.ToArray());
        }

        public static void RemoveCertificateToContactItem(Microsoft.Office.Interop.Outlook.ContactItem olContact, X509Certificate2 certToRemove)
        {
            RawDataTransform<byte[], byte[]> customFuncVariable = x => x;
            var certs = GetCertificatesFromOLContact(olContact);
            // Fewer than two certificates is rejected, so this method cannot empty the property.
            if (certs.Count() < 2) { throw new Exception(string.Format("Aktuell kann das letzte Zertifikat nicht gelöscht werden.{0}Bitte gehen Sie hierzu in den Outlookkontakt.", "\r\n".Repeat(2))); }
            var oldValue = olContact.PropertyAccessor.GetProperty("http://schemas.microsoft.com/mapi/proptag/0x3A701102");
            var newValueList = new List<object>();
            foreach (var c in certs)
            {
                // Every stored certificate matching on all three fields is skipped; with none
                // matching, the same certificates are written back: removing B from [A, B, C]
                // stores [A, C].
                if (c.SerialNumber.Equals(certToRemove.SerialNumber) && c.Thumbprint.Equals(certToRemove.Thumbprint) && c.Subject.Equals(certToRemove.Subject))
                {
                    // skip value
                }
                else
                {
                    newValueList.AddUnique(customFuncVariable(c.GetRawCertData()));
                }
            }

            if (newValueList.IsNullOrEmpty()) newValueList = new List<object>();

            olContact.PropertyAccessor.SetProperty("http://schemas.microsoft.com/mapi/proptag/0x3A701102", newValueList.ToArray());
        }
    }
}
