/*
 * Extension helpers for Redemption contacts and mails that read a contact's picture attachment
 * into an image, prepend a timestamped note to a contact's RTF body, and attach files. The
 * attachment methods all route through the lazy iterator AddAndGetAttachments, so callers must
 * enumerate its result for anything to be attached. Exceptions in the contact methods are handed
 * to Save, and a null result or no change follows.
 */
using Microsoft.VisualBasic;
using PostSharp.Patterns.Diagnostics;
using Redemption;
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;

namespace Elledex.Core
{
public static partial class RDOExtension
{
    /// <summary>
    /// Get the contact photo
    /// </summary>
    public static System.Drawing.Image GetContactPicture(RDOContactItem contact)
    {
        try
        {
            if (contact.IsNull()) return null;
            if (contact.HasPicture)
            {
                // A random name is built on each call, so calls do not share a picture file.
                string tmpFile = Path.Combine(Path.GetTempPath(), Path.ChangeExtension("Contact_" + Path.GetRandomFileName(), ".jpg"));
                {
                    foreach (RDOAttachment attachment in contact.Attachments)
                    {
                        // Only attachments whose display name contains this marker are saved;
                        // others are skipped.
                        if (attachment.DisplayName.Contains("ContactPicture"))
                        {
                            try
                            {
                                attachment.SaveAsFile(tmpFile);
                            }
                            catch (Exception exc)
                            {
                                exc.Save();
                            }
                        }
                        // This check runs after each attachment, so the first successfully saved
                        // picture is returned, and a failed save moves on to the next attachment.
                        if (File.Exists(tmpFile))
                        {
                            return System.Drawing.Image.FromFile(tmpFile);
                        }
                    }
                }
            }
        }
        catch (Exception exc)
        {
            exc.Save();
        }

        return null;
    }

    /// <summary>
    /// Add FormattedText with TimeStamp
    /// </summary>
    public static void AddBodyTextWithTimeStamp(RDOContactItem contact, string text)
    {
        try
        {
            string timestamp = "{0} {1}".FormatWith(DateTime.Now.ToShortDateString(), DateTime.Now.ToShortTimeString());
            DevExpress.XtraRichEdit.RichEditControl rtf = new()
            {
                RtfText = contact.RTFBody
            };
            var StartPosition = rtf.Document.Range;
            // Range.Start is the start of the document, so the note is prepended as a line break,
            // the timestamp, the user, the text and two line breaks.
            rtf.Document.InsertText(StartPosition.Start, string.Format("{0}{1} {2}: {3}{0}{0}", Constants.vbCrLf, timestamp, Common.Benutzer, text));

            contact.RTFBody = rtf.RtfText;
        }
        catch (Exception ex)
        {
            ex.Save();
        }
        return;
    }

    /// <summary>
    /// Add Attachment
    /// </summary>
    public static void AddAttachment(RDOMail mail, string path, bool hidden = false)
    {
        // Any pulls only the first element, which is enough to attach the single path.
        AddAndGetAttachments(mail, [path], hidden).Any();
    }

    /// <summary>
    /// Add Attachment-Collection
    /// </summary>
    public static void AddAttachments(RDOMail mail, IEnumerable<string> path, bool hidden = false)
    {
        // All drives the enumeration that does the attaching, and stops at the first attachment
        // whose FileSize is not above zero.
        AddAndGetAttachments(mail, path, hidden).All((x) => x.FileSize > 0);
    }

    /// <summary>
    /// Attaches each file as it is enumerated and yields the new attachment; a hidden one is
    /// marked hidden (as ConvertPictureLinksToEmbedded does for linked files). Nothing is attached until the
    /// sequence is read.
    /// </summary>
    public static IEnumerable<RDOAttachment> AddAndGetAttachments(RDOMail mail, IEnumerable<string> paths, bool hidden = false)
    {
        foreach (string path in paths)
        {
            // Missing.Value leaves the optional COM parameters at their defaults.
            RDOAttachment attachment = mail.Attachments.Add(path, Missing.Value, Missing.Value, Missing.Value);
            if (hidden)
                attachment.Hidden = true;
            yield return attachment;
        }
    }
}
}
