/*
 * Builds and merges semicolon-separated recipient lists for the Outlook mail held in olMail.
 * GetCategoriesAsEMailList turns the worker item's category names into contact addresses fetched
 * through an XPO unit of work. SetMailAddresses routes an address string into To, BCC or CC by
 * mail type. Both append through SetMailAddressesString, which skips entries already present. A
 * property-change handler saves the mail when its Mileage field takes a marker value.
 */
using System;
using System.Collections.Generic;
using DevExpress.Utils;
using DevExpress.Xpo;
using Elledex.Core.Items;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Redemption;

namespace Elledex.Core
{
	public partial class MailSender
    {
        /// <summary>
        /// Returns the collected addresses joined by ";". It returns "" when there are no
        /// categories, when a Verteiler mail is not sent externally, or after an outer error.
        /// Example: Categories "A; B" searches for "A", then "B". A contact tagged "A,B"
        /// contributes its address once, because the second append finds it already present.
        /// </summary>
        public string GetCategoriesAsEMailList()
        {
            // Declared outside the try block so the finally block can release it on every exit
            // path, including the early returns.
            RDOSession rDOSession = null;
            try
            {
                if (mailWorkerItem.Categories.IsEmpty())
                {
                    return "";
                }

                // Matches SetMailAddresses, which adds no addresses for such a Verteiler mail, so
                // the contact lookup is not done.
                if (mailWorkerItem.MailType == MailItem.MailType.Verteiler && !mailWorkerItem.SendVerteilerExtern)
                {
                    return "";
                }

                rDOSession = RDOLoader.CreateRDOSession();
                // Binds the Redemption session to the running Outlook session's MAPI object; the
                // finally block releases it.
                rDOSession.MAPIOBJECT = Common.OutlookInstance.Session.MAPIOBJECT;
                string strAddresses = "";
                using (UnitOfWork uow = UnitOfWorkExtensions.CreateUnitOfWork())
                {
                    // The worker item's categories are split on ";" only, whereas a contact's
                    // categories below are split on both "," and ";".
                    string[] strCategories = mailWorkerItem.Categories.Split(";");
                    
                    foreach (var category in strCategories)
                    {
                        string strCategory = category;
                        strCategory = Strings.Trim(strCategory);
                        if (strCategory != "")
                        {
                            try
                            {
                                // LIKE with % wildcards is a substring match, so "Sales" also
                                // fetches contacts in "Presales"; the exact comparison below drops
                                // those. Single quotes are doubled so the name stays inside the
                                // quoted literal.
                                ICollection<XPOContact> colCon = uow.GetContacts("[Categories] LIKE '%{0}%'".FormatWith(strCategory.Replace("'", "''")));
                                foreach (var contact in colCon)
                                {
                                    string[] strConCategories = contact.Categories.Split(',', ';');
                                    foreach (var iCategory in strConCategories)
                                    {
                                        try
                                        {
                                            // String == is an ordinal, case-sensitive comparison,
                                            // made after trimming the contact's entry.
                                            if (Strings.Trim(iCategory) == strCategory)
                                            {
                                                // SetMailAddressesString skips an address that
                                                // already stands as a whole entry in the list.
                                                if (contact.Email1Address.IsNotEmpty())
                                                {
                                                    SetMailAddressesString(ref strAddresses, contact.Email1Address);
                                                }
                                                                
                                                // With SendMailEmail1 set, only each contact's first
                                                // address is used; otherwise the second and third
                                                // are added too.
                                                if (!Common.OIConfig.SendMailEmail1)
                                                {
                                                    if (contact.Email2Address.IsNotEmpty())
                                                    {
                                                        SetMailAddressesString(ref strAddresses, contact.Email2Address);
                                                    }
                                                    if (contact.Email3Address.IsNotEmpty())
                                                    {
                                                        SetMailAddressesString(ref strAddresses, contact.Email3Address);
                                                    }
                                                }
                                            }
                                        }
                                        catch (Exception ex)
                                        {
                                            // An error for a single contact category is recorded
                                            // and cleared without being shown, so the loop goes on
                                            // with the next entry.
                                            ProjectData.SetProjectError(ex);
                                            ProjectData.ClearProjectError();
                                        }
                                    }
                                }
                            }
                            catch (Exception ex)
                            {
                                // An error for one requested category is shown, and the loop then
                                // continues with the next category.
                                ProjectData.SetProjectError(ex);
                                Common.ShowError(ex);
                                ProjectData.ClearProjectError();
                            }
                        }
                    }
                }
                // Returned from inside try, so the finally block still releases the session.
                return strAddresses;
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                Common.ShowError(ex);
                ProjectData.ClearProjectError();
            }
            finally
            {
                // ReleaseComObject takes a ref object, so the session passes through a local
                // object variable and whatever the call leaves there is copied back.
                object comObject = rDOSession;
                OutlookExtension.ReleaseComObject(ref comObject);
                rDOSession = (RDOSession)comObject;
            }
            // Reached only after the outer catch has shown an error.
            return "";
        }

        /// <summary>
        /// Merges addresses into one field of olMail. Anfrage and Anfragebeantwortung use To;
        /// Benachrichtigung and Nachbestellung use BCC. Verteiler adds nothing unless
        /// SendVerteilerExtern, then uses BCC if SendVerteilerAnonym, else CC. Other types leave
        /// the mail unchanged. Each field is copied to a local, merged and written back, because a
        /// property cannot be passed by ref.
        /// </summary>
        public void SetMailAddresses(string addresses, MailWorkerItem options)
        {
            string field;
            switch (options.MailType)
            {
                case MailItem.MailType.Anfrage:
                case MailItem.MailType.Anfragebeantwortung:
                    field = olMail.To;
                    SetMailAddressesString(ref field, addresses);
                    olMail.To = field;
                    break;

                case MailItem.MailType.Benachrichtigung:
                case MailItem.MailType.Nachbestellung:
                    field = olMail.BCC;
                    SetMailAddressesString(ref field, addresses);
                    olMail.BCC = field;
                    break;

                case MailItem.MailType.Verteiler:
                    if (!options.SendVerteilerExtern)
                    {
                        return;
                    }

                    if (options.SendVerteilerAnonym)
                    {
                        field = olMail.BCC;
                        SetMailAddressesString(ref field, addresses);
                        olMail.BCC = field;
                        return;
                    }

                    field = olMail.CC;
                    SetMailAddressesString(ref field, addresses);
                    olMail.CC = field;
                    break;
            }
        }

        public static void SetMailAddressesString(ref string field, string addresses)
        {
            if (string.IsNullOrEmpty(field))
            {
                field = addresses;
                return;
            }
            foreach (var address in addresses.Split(";"))
            {
                var newAddress = address.Trim();
                // Only an address at the very start, after a newline or after a semicolon
                // (allowing spaces) and followed by a semicolon, line break or the end counts as
                // present, case-insensitively, so an address that merely ends or begins another
                // one is still appended.
                if (newAddress.IsNotEmptyOrWhiteSpace() && !System.Text.RegularExpressions.Regex.IsMatch(field, @"(\A|\n|;)\s*{0}\s*(;|\r|\n|\z)".FormatWith(System.Text.RegularExpressions.Regex.Escape(newAddress)), System.Text.RegularExpressions.RegexOptions.IgnoreCase))
                {
                    // Field is non-empty here, so a separator always goes before the new address.
                    field += ";" + newAddress;
                }
            }
        }

        /// <summary>
        /// Saves the mail through SaveMailItem(true) when its Mileage property changes to
        /// "oi-draft". Errors are shown rather than passed back to the code raising the event.
        /// </summary>
        private void olMail_PropertyChange(string Name)
        {
            try
            {
                if (olMail.IsNotNull() && Name == "Mileage" && olMail.Mileage == "oi-draft")
                {
                    SaveMailItem(true);
                }
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                Common.ShowError(ex);
                ProjectData.ClearProjectError();
            }
        }
    }
}
