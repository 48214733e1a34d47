/*
 * Helpers over Redemption objects: delegating activity entries to a controller, casting a mail's
 * parent to a folder, copying a mail's attachments into the temp folder and returning their paths,
 * and setting or clearing a contact's picture. The attachment and picture methods catch their
 * exceptions and pass them to MiscellaneousExtension instead of throwing.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using Elledex.Core.Items;
using Redemption;

namespace Elledex.Core
{
    public static partial class RDOExtension
    {
        public static void SetActivityEntries(RDOMail mail, ActivityEntries entries)
        {
            ActivityEntriesController.SetActivityEntriesToOlTaskItem(entries, mail);
        }

        public static RDOFolder2 GetFolder(RDOMail mail)
        {
            // The cast throws InvalidCastException when the parent is not an RDOFolder2.
            return (RDOFolder2)mail.Parent;
        }

        public static IEnumerable<string> ExtractAttachments(RDOMail mail)
        {
            List<string> source = new List<string>();
            try
            {
                // The property pattern skips the loop when the enumerator is null.
                if (GetAttachments(mail, true).GetEnumerator() is { } enumerator)
                {
                    try
                    {
                        while (enumerator.MoveNext())
                        {
                            RDOAttachment attachment = enumerator.Current;
                            try
                            {
                                // Path.GetFileName drops any directory part of the attachment
                                // name, so "C:\x\report.pdf" becomes "report.pdf" under the temp
                                // path before the CheckFileExists call.
                                string filePath = Documents.CheckFileExists(Path.Combine(Path.GetTempPath(), Path.GetFileName(attachment.FileName)));
                                attachment.SaveAsFile(filePath);
                                source.Add(filePath);
                            }
                            catch (Exception ex)
                            {
                                // A failed attachment is reported and skipped, and its path is not
                                // added, so the loop goes on with the next one.
                                MiscellaneousExtension.Show(ex, "");
                            }
                            finally
                            {
                                // Runs whether or not the save succeeded, so every enumerated
                                // attachment is released.
                                OutlookExtension.ReleaseCom<RDOAttachment>(ref attachment);
                            }
                        }
                    }
                    finally
                    {
                        enumerator.Dispose();
                    }
                }
            }
            catch (Exception ex)
            {
                MiscellaneousExtension.Show(ex, "");
            }
            // Returns whatever paths were collected, possibly none, even after an outer exception.
            return source;
        }

        public static void AddPicture(RDOContactItem contact, Bitmap image)
        {
            try
            {
                if (image.IsNull())
                {
                    contact.RemovePicture();
                    contact.ResetBusinessCard();
                }
                else
                {
                    // A random name such as "Contact_ab12cd.efg" becomes "Contact_ab12cd.jpg".
                    string newName = Path.Combine(Path.GetTempPath(), Path.ChangeExtension("Contact_" + Path.GetRandomFileName(), ".jpg"));
                    image.Save(newName);
                    // The same temp file supplies both the contact picture and the business card
                    // logo.
                    contact.AddPicture(newName);
                    contact.AddBusinessCardLogoPicture(newName);
                    contact.BusinessCardLayoutXml = My.Resources.Resources.BusinessCardLayout;
                }
            }
            catch (Exception ex)
            {
                MiscellaneousExtension.Save(ex, "");
            }
        }
    }
}
