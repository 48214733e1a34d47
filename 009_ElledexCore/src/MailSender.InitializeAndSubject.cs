/*
 * Builds the Outlook mail item that a mail worker item is sent with. It picks one of four sources:
 * a status mail, a saved draft file, a new blank mail with a generated subject, or a reply or
 * forward made from a stored message file. InitializeOlMail is the entry point and assigns the
 * shared olMail field. SetSubject runs only for the blank-mail case, and
 * GetOlMailItemForReplyFromMSG builds the reply case. All of them read the mailWorkerItem and
 * activity fields, which must be set before InitializeOlMail is called.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices.ComTypes;
using Elledex.Core.Items;
#nullable enable
namespace Elledex.Core
{
    public partial class MailSender
    {
        /// <summary>
        /// The branches are tested in order: a status mail type comes before a draft path, and a
        /// draft path comes before a reply path. A blank mail is created only when both paths are
        /// empty, and exceptions are rethrown unchanged.
        /// </summary>
        private void InitializeOlMail(string filterStatusMail = "")
        {
            try
            {
                var mailType = mailWorkerItem.MailType;
                // The test compares enum text with Contains, so it matches any mail type whose
                // name contains the status-mail name, not only that single value.
                if (mailType.ToString().Contains(MailItem.MailType.Statusmail.ToString()))
                {
                    var x = activity.CreateStatusMail(mailWorkerItem, filterStatusMail);
                    olMail = MailItemController.CreateOlStatusMail(x);
                }
                else if (mailWorkerItem.DraftMailPath.IsNotEmpty())

                {
                    // The draft file's read-only flag is cleared before Outlook opens the file as
                    // a shared item.
                    mailWorkerItem.DraftMailPath.SetMSGFileReadOnlyToFalse();
                    olMail = (Microsoft.Office.Interop.Outlook.MailItem)Common.OutlookInstance.Session.OpenSharedItem(mailWorkerItem.DraftMailPath);
                }
                else if (mailWorkerItem.ReplyMailPath.IsEmpty())
                {
                    olMail = (Microsoft.Office.Interop.Outlook.MailItem)Common.OutlookInstance.CreateItem(Microsoft.Office.Interop.Outlook.OlItemType.olMailItem);
                    // SetSubject is called only on this branch, so drafts, status mails and
                    // replies keep the subject of the item they were built from.
                    SetSubject();
                }
                else
                {
                    // olMail can end up null here, because the helper returns null when no reply
                    // could be derived.
                    olMail = GetOlMailItemForReplyFromMSG(mailWorkerItem.ReplyMailPath);
                }
            }
            catch (Exception ex)
            {
                throw;
            }
        }

        /// <summary>
        /// Errors are logged through ex.Save and not rethrown, so a failure leaves the subject
        /// unchanged.
        /// </summary>
        private void SetSubject()
        {
            try
            {
                // This yields a single-spaced separator: a configured "-" gives " - ", and an
                // empty setting gives "  ", which the Replace collapses to " ".
                var sep = string.Format(" {0} ", Common.OIConfig.Documents.MailSubjectIndexSplitter.IfEmpty("").Trim()).Replace("  ", " ");
                // Only index entries marked InUse contribute, in their configured order, and each
                // value comes from GetIndexValue for the current activity.
                var indexValues = Common.OIConfig.Documents.Index.Where(idx => idx.InUse).Select((c) => c.GetIndexValue(activity), true).ToList();
                if (Common.OIConfig.Documents.MailSubjectStartWithSubject)
                    indexValues.Insert(0, activity.Subject);
                else
                    indexValues.Add(activity.Subject);
                // The ID is inserted at position 0 after the subject has been placed, so it comes
                // first even when the subject also leads. Under one license name the ticket number
                // replaces the task ID, and an empty ticket number becomes null so it is dropped
                // when nulls are removed below.
                if (Common.OIConfig.Documents.MailSubjectStartsWithID)
                {
                    var s = activity.OITaskID;
                    if (Common.OIConfig.LizenzName.ContainsEquivalenceTo("Nordwerk"))
                        s = activity.TicketNumber.IfEmpty(null);
                    indexValues.Insert(0, s);
                }

                // Worked example: with ID "42", subject "Offer", one index value "A", separator "
                // - " and subject-first set, the list ["42","Offer","A"] becomes "42 - Offer - A".
                olMail.Subject = indexValues
                    .IgnoreNulls()
                    .ConcatWith(sep)
                    .Replace("  ", " ")
                    .Replace("   ", " ");
                // Fax mails get the task ID appended in a tag only when a fax monitoring folder is
                // configured.
                if (mailWorkerItem.MailType == MailItem.MailType.Fax & Common.OIConfigUser.FaxMonitoringFolder.IsNotEmptyOrWhiteSpace())
                    olMail.Subject = "{0} <VorgangID:{1}>".FormatWith(olMail.Subject, activity.OITaskID);
            }
            catch (Exception ex)
            {
                ex.Save();
            }
        }

        /// <summary>
        /// Returns null when the file is not a mail, the mail is unsent or has no sender,
        /// forwarding fails, or the reply option matches no case.
        /// </summary>
        private Microsoft.Office.Interop.Outlook.MailItem? GetOlMailItemForReplyFromMSG(string filePath)
        {
            var olReplyMail = default(Microsoft.Office.Interop.Outlook.MailItem);
            try
            {
                // For one license name, empty signature files are created in the user's Outlook
                // Signatures folder before the reply is built. A failure here is only logged.
                if (Common.OIConfig.LizenzName.Contains("Talberg"))
                {
                    try
                    {
                        File.Create(Path.Combine(Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData), @"Microsoft\Signatures", "Dummy.htm")).Close();
                        File.Create(Path.Combine(Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData), @"Microsoft\Signatures", "Dummy.rtf")).Close();
                        File.Create(Path.Combine(Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData), @"Microsoft\Signatures", "Dummy.txt")).Close();
                    }
                    catch (Exception ex)
                    {
                        ex.Save();
                    }
                }

                try
                {
                    // When the path does not exist locally and the API is MSGraph, the file is
                    // downloaded and the local copy's path is used. An empty result throws, which
                    // is caught and shown by the handler further down.
                    if (!File.Exists(filePath) & APIOI.ApiType == APIOI.ApiKind.MSGraph)
                    {
                        var dl = APIOI.DownloadFile(filePath, false);
                        if (dl.IsEmptyOrWhiteSpace())
                            throw new FileNotFoundException("Die E-Mail konnte weder lokal noch auf dem Sharepoint gefunden werden!");
                        filePath = dl;
                    }

                    // All work is done on a temp copy (.msg or .rtf, overwrite allowed) with its
                    // read-only flag cleared, so the source file is never opened. Refresh reloads
                    // the copy's cached attributes.
                    var sourceFile = new FileInfo(filePath);
                    FileInfo copiedFile;
                    if (filePath.ToLower().EndsWith("msg"))
                        copiedFile = sourceFile.CopyTo(Path.ChangeExtension(Path.GetTempFileName(), "msg"), true);
                    else
                        copiedFile = sourceFile.CopyTo(Path.ChangeExtension(Path.GetTempFileName(), "rtf"), true);
                    copiedFile.IsReadOnly = false;
                    copiedFile.Refresh();

                    void DeleteFile()
                    {
                        try
                        {
                            copiedFile.Delete();
                        }
                        catch (Exception ex)
                        {
                        }
                    }

                    try
                    {

                        // Only a .msg copy is opened. An .rtf copy is deleted and the method
                        // returns null.
                        if (copiedFile.Extension.ToLower().Contains("msg"))
                        {
                            object olSourceMail_ = Common.OutlookInstance.Session.OpenSharedItem(copiedFile.FullName);
                            // A non-mail item such as a meeting request triggers a message box,
                            // the COM object is released, and no reply is created.
                            if (olSourceMail_ is not null and not Microsoft.Office.Interop.Outlook.MailItem)
                            {
                                ControlExtension.ShowMsgBox("Die ausgewählte Datei ist keine E-Mail (z.B. Besprechungsanfrage) und kann nicht direkt verarbeitet werden.\r\nAlternativ können Sie eine neue E-Mail erzeugen und die gewünschte Datei als Anhang senden.");
                                OutlookExtension.ReleaseComObject(ref olSourceMail_);

                            }
                            else
                            {
                                var olSourceMail = (Microsoft.Office.Interop.Outlook.MailItem)olSourceMail_;
                                try
                                {
                                    // A message that was never sent or has no sender address
                                    // yields no reply, and its copy is deleted.
                                    if (olSourceMail.SenderEmailAddress.IsEmpty() || !olSourceMail.Sent)
                                    {
                                        DeleteFile();
                                    }
                                    else
                                    {
                                        // The configured default body format is applied to the
                                        // source mail only when one is set, so the reply inherits
                                        // that format.
                                        if (Common.OIConfig.UseOLDefaultFormatForReply && Common.DefaultMSGBodyFormat != Microsoft.Office.Interop.Outlook.OlBodyFormat.olFormatUnspecified)
                                            olSourceMail.BodyFormat = Common.DefaultMSGBodyFormat;
                                        switch (mailWorkerItem.ReplyOption)
                                        {
                                            case MailReplyOption.Reply:
                                                {
                                                    olReplyMail = olSourceMail.Reply();
                                                    break;
                                                }

                                            case MailReplyOption.ReplyAll:
                                                {
                                                    olReplyMail = olSourceMail.ReplyAll();
                                                    break;
                                                }

                                            case MailReplyOption.Forward:
                                                {
                                                    try
                                                    {
                                                        olReplyMail = olSourceMail.Forward();
                                                    }
                                                    catch (Exception ex)
                                                    {
                                                        DeleteFile();
                                                    }

                                                    break;
                                                }
                                        }
                                    }
                                }
                                finally
                                {
                                    // The source mail is released in every case, while the reply
                                    // item remains valid for the caller.
                                    OutlookExtension.ReleaseCom(ref olSourceMail);
                                }
                            }

                        }
                        else
                        {
                            DeleteFile();
                        }
                    }
                    catch (Exception ex)
                    {
                        DeleteFile();
                    }
                    // The copy is deleted again here even if DeleteFile already ran. Errors are
                    // ignored, so a repeated delete does no harm.
                    try
                    {
                        copiedFile.Delete();
                    }
                    catch (Exception ex)
                    {
                    }
                }
                catch (Exception ex)
                {
                    // Errors in downloading, copying or opening are shown to the user, and the
                    // method then returns whatever reply was built so far, which may be null.
                    ex.Show();
                }
            }
            catch (Exception ex)
            {
                throw;
            }
            return olReplyMail;
        }
    }
}
