/*
 * Extends contact items with letter fields: a company name block, a salutation title and a
 * closing, each filled only when empty unless overwriting is requested. One method runs that fill
 * inside an edit session, saves the item to Outlook and reports success when the item ends
 * Unchanged. Another builds a multi-line, German-labelled address and phone text and fills the
 * letter fields first. Failures are logged or swallowed, not rethrown.
 */
using System;
using System.Linq;
using System.Reflection;
using System.Text.RegularExpressions;
using System.Windows.Forms;
using Elledex.Core.Items;
using Elledex.Transfer;
using NLog;
using PGK.Extensions;
using PostSharp.Patterns.Diagnostics;
using Thinktecture;
using Thinktecture.DataObjectModel;

namespace Elledex.Core
{
    /// <summary>Extension methods for Outlook contacts. </summary>
    public static partial class ContactExtensions
    {
        [Log]
        public static bool TrySetOIContactIDAndLetterProperties(this ContactItem obj)
        {
            try
            {
                // Accepting pending changes first means the Unchanged check at the end depends on
                // this edit and save.
                obj.AcceptChanges();
                obj.BeginEdit();
                // Called for its effect on the item; the return value is not used.
                obj.GetOIContactID();
                obj.SetLetterProperties();
                obj.EndEdit();
                obj.SaveToOutlook();
                return obj.State == DataObjectStateType.Unchanged;
            }
            catch (Exception ex)
            {
                // The exception is recorded with empty text, and the method then returns false.
                MiscellaneousExtension.Save(ex, "");
            }
            return false;
        }
        
        
        [Log]
        public static string GetTextAdresse(this ContactItem obj)
        {
            string value = "";
            try
            {
                obj.SetLetterProperties();
                // Multi-line company names become one line, e.g. "A GmbH\r\nSales" gives "A GmbH,
                // Sales".
                value += string.Format("Adresse:{0}{1}, ", "\r\n", obj.CompanyNameTotal.Replace("\r\n", ", "));
                // Line breaks and the whitespace around them collapse to ", ", e.g. "Main St 1\n
                // 12345 Town" gives "Main St 1, 12345 Town".
                value += string.Format("{0}{1}", Regex.Replace(obj.MailingAddress.Address, @"\s*\n+\s*", ", "), "\r\n");

                // Stays true until any mobile, business, other or extra number is written; only
                // then is the home number left out.
                bool no_private = true;
                string private_phone = null;
                try
                {
                    // Output order follows the order GetProperties returns, which .NET does not
                    // guarantee.
                    var properties = obj.ContactTelephonePhoneNumbers.GetType().GetProperties();
                    foreach (var prop in properties)
                    {
                        try
                        {
                            var field = prop.Name;
                            // Skips properties whose name lacks "Number" and any fax property; the
                            // non-short-circuit | evaluates both tests.
                            if (!field.Contains(("Number")) | field.Contains(("Fax")))
                                continue;
                            // If reading or converting a value throws, the empty catch below skips
                            // just that property.
                            var value_ = obj.ContactTelephonePhoneNumbers.GetValue(field).ToString();
                            if (value_.IsEmpty())
                                continue;

                            if (field.Contains(("Mobile")))
                            {
                                value += string.Format("Mobil: {0}{1}", value_, "\r\n");
                                no_private = false;
                            }
                            else if (field.Contains(("Business")))
                            {
                                value += string.Format("Telefon: {0}{1}", value_, "\r\n");
                                no_private = false;
                            }
                            else if (field.Contains(("Home")))
                            {
                                // The home number is held back, not written, so it can be added at
                                // the end as "Privat".
                                private_phone = value_;
                                continue;
                            }
                            else if (field.Contains(("Other")))
                            {
                                value += string.Format("Weitere: {0}{1}", value_, "\r\n");
                                no_private = false;
                            }
                            else
                            {
                                // Other numbers get a label from their property name, e.g.
                                // "AssistantTelephoneNumber" gives "Assistant".
                                var TelephoneTag = field.Replace("Adr", "").Replace("TelephoneNumber", "");
                                value += string.Format("{0}: {1}{2}", TelephoneTag, value_, "\r\n");
                                no_private = false;
                            }
                        }
                        catch
                        {
                        }
                    }
                }
                catch
                {
                }

                try
                {
                    if (no_private && private_phone.IsNotEmptyOrWhiteSpace())
                        value += string.Format("Privat: {0}{1}", private_phone, "\r\n");
                }
                catch
                {
                }

                // The mailto prefix is written even when the address is empty.
                value += string.Format("E-Mail: mailto:{0}{1}", obj.Email1Address, "\r\n");
                value += string.Format("Internet: {0}", obj.WebPage);
            }
            catch
            {
            }

            // If a step throws, the text built up to that point is returned.
            return value;
        }

        [Log]
        public static void SetLetterProperties(this ContactItem obj, bool overwrite = false)
        {
            // With overwrite set, all three fields are recomputed even if they already hold
            // values.
            if (string.IsNullOrEmpty(obj.CompanyNameTotal) | overwrite)
                obj.SetCompanyNameTotal();
            if (string.IsNullOrEmpty(obj.LetterTitle) | overwrite)
                obj.SetLetterTitle();
            if (string.IsNullOrEmpty(obj.LetterClose) | overwrite)
                obj.SetLetterClose();
        }

        /// <summary>Fill one of the three possible CompanyNameTotal fields. </summary>
        /// <param name="obj">Item.</param>
        /// <param name="id">Field to fill. </param>
        [Log(AttributePriority = -1)]
        public static void SetCompanyNameTotal(this ContactItem obj, int id = 1)
        {
            // An id other than 1, 2 or 3 leaves the item unchanged.
            switch (id)
            {
                case 1:
                    obj.CompanyNameTotal = obj.GetCompanyNameTotal();
                    break;
                case 2:
                    obj.CompanyNameTotal2 = obj.GetCompanyNameTotal();
                    break;
                case 3:
                    obj.CompanyNameTotal3 = obj.GetCompanyNameTotal();
                    break;
            }
        }
    }
}
