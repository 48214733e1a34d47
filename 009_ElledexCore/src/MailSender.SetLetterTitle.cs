/*
 * Picks the salutation line for an outgoing Outlook mail and writes it into the message.
 * SetLetterTitle starts from the formal default greeting or the activity contact's stored
 * greeting, then re-derives it when the actual recipients differ from that contact. It tries the
 * contact database by address first, then the contact's own mail-to string, and last a signature
 * guessed from the body. GetLetterTitleFromMailAddress and GetLetterTitleFromMailBody each return
 * the formal default when they find nothing, and callers detect failure by comparing against that
 * exact string. Errors are swallowed through ProjectData, so any failure leaves the greeting
 * chosen so far.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using static Elledex.Core.Common;
using DevExpress.Xpo;
using Elledex.Core;
using Elledex.Core.Items;
using Elledex.Core.OutlookHelper;
using Microsoft.VisualBasic.CompilerServices;
using Outlook = Microsoft.Office.Interop.Outlook;



namespace Elledex.Core
{

    public partial class MailSender
    {
        /// <summary>
        /// Reads the shared olMail, activity and mailWorkerItem fields and changes olMail.To for
        /// forwards, so olMail must already hold its recipients and body when this runs.
        /// </summary>
        private void SetLetterTitle()
        {
            string contactAddress = null;
            IEnumerator enumerator = null;
            IEnumerator enumerator2 = null;
            // Both the per-mail flag and the global config must allow an automatic greeting,
            // otherwise the mail is left untouched.
            if (mailWorkerItem.SetLetterTitle && !OIConfig.DisableAutoMailTitle)
            {
                // Mails with a draft path and any mail type whose name contains "status" (compared
                // in lower case) are skipped entirely.
                if (mailWorkerItem.DraftMailPath.IsEmpty() && !mailWorkerItem.MailType.ToString().ToLower().Contains("status"))
                {
                    mailWorkerItem.Activity.ContactItem.SetLetterProperties(false);
                    string letterTitle = "Sehr geehrte Damen und Herren";
                    // Mail types whose name contains Anfrage keep the formal default instead of
                    // the contact's greeting. SetLetterProperties is called before this read of
                    // LetterTitle.
                    if (activity.ContactItem.IsNotNull() && !mailWorkerItem.MailType.ToString().Contains(MailItem.MailType.Anfrage.ToString()))
                    {
                        letterTitle = mailWorkerItem.Activity.ContactItem.LetterTitle;
                    }

                    Outlook.Recipients recipients;
                    // A ReplyAll with exactly one recipient is handled the same as a plain Reply,
                    // since its greeting can still target one person.
                    if (mailWorkerItem.ReplyOption == MailReplyOption.Reply || (mailWorkerItem.ReplyOption == MailReplyOption.ReplyAll && ((recipients = olMail.Recipients) != null && recipients.Count == 1)))
                    {
                        string recipientAddresses;
                        try
                        {
                            recipientAddresses = olMail.To;
                            // When To holds names without an "@", the addresses are rebuilt from
                            // the Recipients collection, joined with "; " in collection order and
                            // skipping blank ones.
                            if (!recipientAddresses.Contains("@"))
                            {
                                recipientAddresses = "";
                                try
                                {
                                    enumerator = olMail.Recipients.GetEnumerator();
                                    while (enumerator.MoveNext())
                                    {
                                        Outlook.Recipient recipient = (Outlook.Recipient)enumerator.Current;
                                        if (recipient.IsNotNull() && recipient.Address.IsNotEmptyOrWhiteSpace())
                                        {
                                            if (recipientAddresses.IsEmptyOrWhiteSpace())
                                            {
                                                recipientAddresses = recipient.Address;
                                            }
                                            else
                                            {
                                                recipientAddresses = recipientAddresses + "; " + recipient.Address;
                                            }
                                        }
                                    }
                                }
                                finally
                                {
                                    if (enumerator is IDisposable)
                                    {
                                        (enumerator as IDisposable).Dispose();
                                    }
                                }
                            }

                            // Both sides are lowered so the comparison below ignores case, since
                            // CompareString with TextCompare false compares binary.
                            recipientAddresses = recipientAddresses.ToLower();
                            try
                            {
                                // The SendMailEmail1 setting chooses whether the contact is
                                // matched on Email1Address or on its full mail-to string. If
                                // neither applies, contactAddress stays null, which CompareString
                                // treats as an empty string.
                                if (OIConfig.SendMailEmail1 && (activity.ContactItem?.Email1Address).IsNotEmpty())
                                {
                                    contactAddress = activity.ContactItem.Email1Address.ToLower();
                                }
                                else if (!OIConfig.SendMailEmail1 && (activity.ContactItem?.GetMailToString()).IsNotEmptyOrWhiteSpace())
                                {
                                    contactAddress = activity.ContactItem.GetMailToString().ToLower();
                                }
                            }
                            catch (Exception ex)
                            {
                                ProjectData.SetProjectError(ex);
                                ProjectData.ClearProjectError();
                            }

                            if (Operators.CompareString(recipientAddresses, contactAddress, TextCompare: false) != 0)
                            {
                                letterTitle = GetLetterTitleFromMailAddress(recipientAddresses);
                                if (Operators.CompareString(letterTitle, "Sehr geehrte Damen und Herren", TextCompare: false) == 0)
                                {
                                    letterTitle = GetLetterTitleFromMailAddress(activity.ContactItem.GetMailToString());
                                }

                                if (Operators.CompareString(letterTitle, "Sehr geehrte Damen und Herren", TextCompare: false) == 0)
                                {
                                    letterTitle = GetLetterTitleFromMailBody(olMail.Body);
                                }
                            }
                        }
                        catch (Exception ex)
                        {
                            ProjectData.SetProjectError(ex);
                            ProjectData.ClearProjectError();
                        }
                    }
                    else if (mailWorkerItem.ReplyOption == MailReplyOption.ReplyAll)
                    {
                        // Several recipients get the formal default because one personal greeting
                        // cannot fit them all.
                        letterTitle = "Sehr geehrte Damen und Herren";
                    }
                    else if (mailWorkerItem.ReplyOption == MailReplyOption.Forward)
                    {
                        // Only for this licence name is a forward pre-addressed to "buero-"
                        // followed by Index2 with its spaces removed. Every other forward gets an
                        // empty To.
                        if (Operators.CompareString(OIConfig.LizenzName, "Musteramt Nord - Anliegenservice", TextCompare: false) == 0)
                        {
                            olMail.To = "buero-" + activity.Index.Index2.Replace(" ", "");
                        }
                        else
                        {
                            olMail.To = "";
                        }

                        letterTitle = "Sehr geehrte Damen und Herren";
                    }

                    // A second pass runs when there is a single recipient or To shows no
                    // semicolon. If the greeting is still the default, it resolves the address
                    // that is now actually on the mail.
                    if (olMail.Recipients.Count == 1 || (olMail.To?.Contains(";")).IsNotTrue())
                    {
                        if (Operators.CompareString(letterTitle, "Sehr geehrte Damen und Herren", TextCompare: false) == 0 && (olMail.Recipients.Count == 1 || olMail.To != null))
                        {
                            string adr = olMail.To;
                            // A To that holds a display name is swapped for the address of the
                            // first recipient whose Name matches it exactly. If none matches, the
                            // name itself is looked up.
                            if (olMail.To != null && !olMail.To.Contains("@"))
                            {
                                try
                                {
                                    enumerator2 = olMail.Recipients.GetEnumerator();
                                    while (enumerator2.MoveNext())
                                    {
                                        Outlook.Recipient recipient = (Outlook.Recipient)enumerator2.Current;
                                        if (recipient.IsNotNull() && recipient.Address.IsNotEmptyOrWhiteSpace() && Operators.CompareString(recipient.Name, adr, TextCompare: false) == 0)
                                        {
                                            adr = recipient.Address;
                                            break;
                                        }
                                    }
                                }
                                finally
                                {
                                    if (enumerator2 is IDisposable)
                                    {
                                        (enumerator2 as IDisposable).Dispose();
                                    }
                                }
                            }

                            letterTitle = GetLetterTitleFromMailAddress(adr);
                            if (Operators.CompareString(letterTitle, "Sehr geehrte Damen und Herren", TextCompare: false) == 0 && mailWorkerItem.ReplyOption != MailReplyOption.Forward)
                            {
                                // If the database gives nothing, this falls back to the activity
                                // contact's greeting, which may be a personal one; a forward keeps
                                // the formal default set above.
                                letterTitle = mailWorkerItem.Activity.ContactItem.LetterTitle;
                            }
                        }
                    }

                    // The final greeting is written into the mail whichever branch produced it,
                    // including the unchanged default.
                    olMail.SetLetterTitleMail(letterTitle);
                }
            }
        }

        /// <summary>
        /// Returns the stored greeting of the first address in a semicolon-separated list that maps
        /// to exactly one database contact. Null or empty input returns the default without opening
        /// a unit of work.
        /// </summary>
        private string GetLetterTitleFromMailAddress(string email)
        {
            string result = "Sehr geehrte Damen und Herren";
            if (!email.IsNullOrEmpty())
            {
                UnitOfWork xPOSession = UnitOfWorkExtensions.CreateUnitOfWork();
                try
                {
                    // Each part is converted from an X400 form to SMTP before lookup. Parts keep
                    // any space left after the semicolon.
                    string[] addresses = email.Split(";");
                    checked
                    {
                        for (int i = 0; i < addresses.Length; i++)
                        {
                            string smtpAddress = OutlookController.ConvertX400ToSMTPAddressFromEmailAddress(addresses[i]);
                            ICollection<XPOContact> contactsByEmailAddress = XPOExtension.GetContactsByEmailAddress(xPOSession, smtpAddress);
                            // Zero or several matching contacts make the address ambiguous, so the
                            // loop moves on to the next one.
                            if (contactsByEmailAddress.Count != 1)
                            {
                                continue;
                            }

                            XPOContact xPOContact = contactsByEmailAddress.First();
                            // A blank stored greeting is computed on the linked contact item. If
                            // there is no such item, the loop stops and the default is returned,
                            // without trying later addresses.
                            if (xPOContact.LetterTitle.IsEmptyOrWhiteSpace())
                            {
                                ContactItem contactItem = xPOContact.TryGetContactItem();
                                if (!contactItem.IsNotNull())
                                {
                                    break;
                                }

                                contactItem.SetLetterTitle();
                                result = contactItem.LetterTitle;
                            }
                            else
                            {
                                result = xPOContact.LetterTitle;
                            }

                            // The first unambiguous contact decides the result, and later
                            // addresses are not examined.
                            return result;
                        }

                        return result;
                    }
                }
                finally
                {
                    // The unit of work is disposed on every exit path, including the early returns
                    // inside the loop.
                    if (xPOSession != null)
                    {
                        ((IDisposable)xPOSession).Dispose();
                    }
                }
            }

            return result;
        }

        /// <summary>
        /// Guesses a greeting from a signature block that starts shortly before the second
        /// closing-greeting word in the body.
        /// </summary>
        private string GetLetterTitleFromMailBody(string body)
        {
            string result = "Sehr geehrte Damen und Herren";
            try
            {
                if (body.ToLower().ContainsAny("grus", "gruß", "grüß"))
                {
                    // Each replacement swaps four characters for four, so indexes in
                    // normalizedBody line up with the original body that is cut below. Only the
                    // listed spellings are unified, although the check above is done in lower
                    // case.
                    string normalizedBody = body.Replace("grus", "gruß").Replace("grüß", "gruß").Replace("Grus", "gruß")
                        .Replace("Grüß", "gruß");
                    // The search starts one character past the first "gruß", so the second
                    // occurrence counts. For example, hits at 50 and 300 give a start of 282. With
                    // no second hit, IndexOf returns -1, the start becomes -19, Substring throws,
                    // and the catch keeps the default.
                    int signatureStart = checked(normalizedBody.IndexOf("gruß", normalizedBody.IndexOf("gruß", 0) + 1) - 18);
                    string signature = body.Substring(signatureStart);
                    // Fragments of 15 characters or fewer are treated as too short to hold contact
                    // data.
                    if (signature.Length > 15)
                    {
                        ContactItem contactItem = new ContactItem();
                        // A throwaway ContactItem parses the trimmed signature text, and its
                        // resulting LetterTitle becomes the greeting.
                        contactItem.SetOrRefreshContactDataFormClipboard(null, false, false, false, signature.Trim());
                        result = contactItem.LetterTitle;
                    }
                }
            }
            catch (Exception ex)
            {
                // Any parsing or indexing failure ends here and returns the formal default.
                ProjectData.SetProjectError(ex);
                ProjectData.ClearProjectError();
            }

            return result;
        }
    }
}
