/*
 * Extension helpers for Redemption mail objects. They resolve SMTP addresses for recipients and
 * senders through chains of fallbacks, turn HTML picture links that point into the temp folder
 * into hidden embedded attachments, and unwrap encrypted messages. Every method catches its own
 * exceptions. The address helpers then fall back to a display name or SenderEmailAddress, while
 * the other two log the error through MiscellaneousExtension.Save and leave the mail as it was.
 */
using System;
using System.Linq;
using System.Reflection;
using System.Text.RegularExpressions;
using Microsoft.VisualBasic.CompilerServices;
using Redemption;

namespace Elledex.Core
{
    public static partial class RDOExtension
    {
        /// <summary>
        /// Reads the primary SMTP property first. It uses PR_EMAIL_ADDRESS only when the address
        /// type matches "smtp", because other address types can hold non-SMTP forms. Any exception
        /// or empty result falls back to rec.Name, so callers may get a display name rather than an
        /// address.
        /// </summary>
        public static string GetSMTPAddress(this RDORecipient rec)
        {
            string address;
            try
            {
                address = Conversions.ToString(rec[MAPITags.PR_PrimarySMTPAddress]);
                if (StringExtensions.IsEmpty(address) && StringExtensions.EquivalentTo(rec[MAPITags.PR_AddrType] as string, "smtp"))
                {
                    address = Conversions.ToString(rec[MAPITags.PR_EMAIL_ADDRESS]);
                }
            }
            catch (Exception)
            {
                address = rec.Name;
            }
            if (StringExtensions.IsEmpty(address))
            {
                address = rec.Name;
            }
            return address;
        }

        /// <summary>
        /// Tries, in order, the sender's primary SMTP property, its PR_EMAIL_ADDRESS, the first
        /// originator address from GetSMTPAddresses, and finally mail.SenderEmailAddress. The first
        /// non-empty value wins.
        /// </summary>
        public static string GetSenderSMTPAddress(this RDOMail mail)
        {
            string address = null;
            RDOAddressEntry sender = null;
            try
            {
                sender = mail.Sender;
                address = Conversions.ToString(sender[MAPITags.PR_PrimarySMTPAddress]);
                if (StringExtensions.IsEmpty(address))
                {
                    address = Conversions.ToString(sender[MAPITags.PR_EMAIL_ADDRESS]);
                }
                if (StringExtensions.IsEmpty(address))
                {
                    address = GetSMTPAddresses(mail, rdoMailRecipientType.olOriginator).FirstOrDefault();
                }
            }
            catch (Exception)
            {
                // ReleaseComObject takes an object by ref, so the sender goes through an object
                // variable and is cast back afterwards.
                object senderObject = sender;
                OutlookExtension.ReleaseComObject(ref senderObject);
                sender = (RDOAddressEntry)senderObject;
            }
            if (StringExtensions.IsEmpty(address))
            {
                address = mail.SenderEmailAddress;
            }
            return address;
        }

        /// <summary>
        /// Works only on HTML bodies (BodyFormat 2). Links that do not contain the temp-folder path
        /// are left untouched.
        /// </summary>
        public static void ConvertPictureLinksToEmbedded(RDOMail obj)
        {
            try
            {
                if (obj.BodyFormat == 2)
                {
                    string body = obj.HTMLBody;
                    string idSuffix = "";
                    try
                    {
                        // The suffix comes from the first filelist.xml content ID. For example,
                        // "cid:filelist.xml@01D2" yields "@01D2", so the new IDs follow the same
                        // pattern.
                        MatchCollection idMatches = StringExtensions.GetMatches(body, "\"cid:filelist.xml@(?'id'[^\"]+)");
                        if (ObjectExtensions.IsNotNull(idMatches) && idMatches.Count > 0)
                        {
                            idSuffix = "@" + idMatches[0].Groups["id"].Value;
                        }
                    }
                    catch (Exception)
                    {
                    }
                    if (string.Equals(idSuffix, "@", StringComparison.Ordinal))
                    {
                        idSuffix = "";
                    }

                    // Matches are read from the stored HTMLBody, while replacements build up in
                    // the local body. That local body is written back once, after the loop.
                    foreach (Match match in StringExtensions.GetMatches(obj.HTMLBody, "<v:imagedata src=\"(?'link'(?'file'file:(/)+)[^>]+)\"/>"))
                    {
                        if (StringExtensions.Contains(match.Groups["link"].Value, "AppData\\Local\\Temp", StringComparison.CurrentCultureIgnoreCase))
                        {
                            string link = match.Groups["link"].Value;
                            RDOAttachment attachment = obj.Attachments.Add(link.Replace(match.Groups["file"].Value, ""), Missing.Value, Missing.Value, Missing.Value);
                            attachment.Hidden = true;
                            // For example, "a.png" with suffix "@01D2" gives the ID "a.png@01D2",
                            // which is referenced as "cid:a.png@01D2".
                            attachment.ContentID = attachment.FileName + idSuffix;
                            string contentLink = "cid:" + attachment.ContentID;
                            body = body.Replace(link, contentLink);
                        }
                    }
                    obj.HTMLBody = body;
                }
            }
            catch (Exception ex)
            {
                MiscellaneousExtension.Save(ex, "");
            }
        }

        /// <summary>
        /// Returns the decrypted message only when obj is an RDOEncryptedMessage. Otherwise, or if
        /// decryption throws, it returns obj unchanged.
        /// </summary>
        public static RDOMail Decrypt(RDOMail obj)
        {
            try
            {
                RDOEncryptedMessage encrypted = obj as RDOEncryptedMessage;
                if (ObjectExtensions.IsNotNull(encrypted))
                {
                    return encrypted.GetDecryptedMessage();
                }
            }
            catch (Exception ex)
            {
                MiscellaneousExtension.Save(ex, "");
            }
            return obj;
        }
    }
}
