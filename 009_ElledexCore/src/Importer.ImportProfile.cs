/*
 * Imports mails whose subject matches a profile's filter and turns each into items. ImportProfile
 * asks GetMailInfos for matching mails, parses each body with the profile's separator, and
 * optionally loads the full message to attach, then calls CreateItems and DeleteMails.
 * GetMailInfos takes either entry IDs queued for newly arrived mails (when no import folder is
 * given and the queue holds work) or searches the import folder or the active explorer's folder.
 * Both paths apply the same subject rule: a trailing '*' means prefix match, otherwise substring
 * match. GetMailInfo copies body, entry ID, subject and sender SMTP address, with line breaks made
 * uniform.
 */
using System.Collections.Concurrent;
using System.Collections.Generic;
using System;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

using Redemption;
using System.Linq;
using System.Reflection;
using Elledex.Core.Items;
using static Elledex.Core.Configuration.Config;
using PostSharp.Patterns.Diagnostics;
using System.Threading;

namespace Elledex.Core
{
    public partial class Importer : IDisposable
    {
        public void ImportProfile(ElledexImportSettings.Profile profile, RDOFolder2 importFolder)
        {
            try
            {
                InitRDOSession();

                // A null or blank subject filter skips the whole profile and raises no status
                // event.
                if (Strings.Trim(profile.SubjectFormMail) != "")
                {
                    int count = 0;

                    var mailInfos = GetMailInfos(profile.SubjectFormMail, importFolder);

                    // Listeners get the total before any mail is processed, so a progress display
                    // can be sized from it.
                    MailIsCountEvent?.Invoke(this, new MailsCountEventArgs { Count = mailInfos.Count });

                    if (mailInfos.Count > 0)
                    {
                        Thread.Sleep(3000);
                        foreach (var mailInfo in mailInfos)
                        {
                            var properties = GetMailImportPropValuesFromMail(mailInfo, profile.Seperator);

                            MailItem mailItem = null;

                            // Only when the profile attaches the form mail is the full message
                            // opened. Otherwise mailItem stays null for CreateItems.
                            if (profile.AddFormMailToTask)
                            {
                                // Without an import folder, the message is looked up in the store
                                // of the folder shown in the active explorer, matching where
                                // GetMailInfos searched.
                                if (importFolder.IsNull())
                                {
                                    mailItem = MailItemController.GetMailItemFromOlItem(session.GetMessageFromID(mailInfo.EntryID, Common.OutlookInstance.ActiveExplorer().CurrentFolder.StoreID, Missing.Value), MailItemController.MailSaveType.Msg, true, false, false, DocumentConfig.SaveFormatDecryptedMessage.Encrypted);
                                }
                                else
                                {
                                    mailItem = MailItemController.GetMailItemFromOlItem(session.GetMessageFromID(mailInfo.EntryID, importFolder.StoreID, Missing.Value), MailItemController.MailSaveType.Msg, true, false, false, DocumentConfig.SaveFormatDecryptedMessage.Encrypted);
                                }
                            }

                            if (CreateItems(profile, properties, mailItem))
                            {
                                MailImportedEvent?.Invoke(this, EventArgs.Empty);
                                count += 1;
                            }
                            else
                            {
                                // Clearing the entry ID marks this mail as not imported in the
                                // same list that DeleteMails receives next.
                                mailInfo.EntryID = "";
                            }
                        }

                        // The cast holds because GetMailInfos always builds a List<MailInfo>.
                        DeleteMails(profile, (List<MailInfo>)mailInfos);
                        Thread.Sleep(1500);
                    }
                    // The status reports only mails whose CreateItems returned true, so a run with
                    // 5 matches and 2 failures reports 3.
                    NewStatusEvent?.Invoke(StringExtensions.FormatWith("Profil {0}: {1} importierte E-Mails", profile.ProfileName, count));
                }
            }
            catch (ThreadAbortException ex)
            {
                // An aborted thread ends the import silently. Other errors are shown to the user.
                ProjectData.SetProjectError(ex);
                //NOP
                ProjectData.ClearProjectError();
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                Common.ShowError(ex);
                ProjectData.ClearProjectError();
            }
        }

        /// <summary>
        /// get all email from a folder (importFolder is set) or inbox
        /// </summary>
        /// <param name="subject"></param>
        /// <returns></returns>
        ICollection<MailInfo> GetMailInfos(string subject, RDOFolder2 importFolder)
        {
            // On any error the mails gathered so far are still returned, so a failure partway
            // through yields a partial list.
            var MailInfos = new List<MailInfo>();

            RDOFolder folder = null;
            RDOItems items = null;

            try
            {
                var addMailInfo = new Action<RDOMail>(item => MailInfos.Add(GetMailInfo(item)));

                // Queued entry IDs of newly arrived mails are used only when no import folder is
                // given; they are dequeued into the run's own list, from which each profile takes
                // the mails whose subject fits its filter (as the folder search below matches it),
                // so each is handled once, and a message that cannot be opened is logged and skipped.
                if ((entryIDs.Any() || queuedEntryIDs != null) & importFolder.IsNull())
                {
                    // queuedEntryIDs is a field that outlives this call, so IDs no profile matched
                    // stay for the next profile or run.
                    queuedEntryIDs = queuedEntryIDs ?? new List<string>();
                    // The concurrent queue is drained into the list first, so IDs enqueued while
                    // this loop runs wait for a later call.
                    while (entryIDs.TryDequeue(out var queued))
                        queuedEntryIDs.Add(queued);
                    // ToList iterates a copy because matched IDs are removed from queuedEntryIDs
                    // inside the loop.
                    foreach (var entryID in queuedEntryIDs.ToList())
                    {
                        try
                        {
                            RDOMail item = session.GetMessageFromID(entryID, Missing.Value, Missing.Value);
                            // A missing subject is treated as empty, so it matches only a filter
                            // that is a bare '*'.
                            var itemSubject = item.Subject ?? "";
                            if (subject.EndsWith("*") ? itemSubject.StartsWith(subject.Substring(0, subject.Length - 1), StringComparison.CurrentCultureIgnoreCase) : itemSubject.IndexOf(subject, StringComparison.CurrentCultureIgnoreCase) >= 0)
                            {
                                addMailInfo(item);
                                queuedEntryIDs.Remove(entryID);
                            }
                        }
                        catch (Exception ex)
                        {
                            ex.Save();
                        }
                    }
                }
                else
                {
                    if (importFolder.IsNull())
                    {
                        try
                        {
                            // The current folder path is stored in EMailFolderPath. If reading it
                            // fails, the previously stored path is searched instead.
                            EMailFolderPath = Common.OutlookInstance.ActiveExplorer().CurrentFolder.FolderPath;
                        }
                        catch (Exception ex)
                        {
                            ProjectData.SetProjectError(ex);
                            ex.Show();
                            ProjectData.ClearProjectError();
                        }
                        folder = session.GetFolderFromPath(EMailFolderPath);

                        // Folders whose default item type is not one of these three values are not
                        // searched, and an empty list is returned.
                        if (folder.DefaultItemType == 0 || folder.DefaultItemType == 12 || folder.DefaultItemType == 11)
                        {
                            items = folder.Items;
                        }
                        else
                        {
                            return MailInfos;
                        }
                    }
                    else
                    {
                        items = importFolder.Items;
                    }

                    dynamic mail = null;
                    // The filter "Auftrag*" becomes LIKE 'Auftrag%' (prefix), while "Auftrag"
                    // becomes LIKE '%Auftrag%'. Single quotes are doubled, so O'Neil is written
                    // O''Neil inside the literal.
                    if (subject.EndsWith("*"))
                    {
                        mail = items.Find(StringExtensions.FormatWith("SELECT Subject, Body, EntryID SenderEmailAddress, SenderName from Folder WHERE Subject LIKE '{0}%'", subject.Substring(0, subject.Length - 1).Replace("'", "''")));
                    }
                    else
                    {
                        mail = items.Find(StringExtensions.FormatWith("SELECT Subject, Body, EntryID SenderEmailAddress, SenderName from Folder WHERE Subject LIKE '%{0}%'", subject.Replace("'", "''")));
                    }

                    // Find returns the first match and FindNext each further one, until null ends
                    // the loop.
                    while (mail != null)
                    {
                        addMailInfo(mail);
                        mail = items.FindNext();
                    }
                }

            }
            catch (ThreadAbortException ex)
            {
                ProjectData.SetProjectError(ex);
                //NOP
                ProjectData.ClearProjectError();
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                Common.ShowError(ex);
                ProjectData.ClearProjectError();
            }
            finally
            {
                // Only items and folder are released here. importFolder belongs to the caller and
                // stays open.
                object comObject = items;
                OutlookExtension.ReleaseComObject(ref comObject);
                comObject = folder;
                OutlookExtension.ReleaseComObject(ref comObject);
            }

            return MailInfos;
        }


        static MailInfo GetMailInfo(RDOMail item)
        {
            var mailInfo = new MailInfo();
            mailInfo.Body = item.Body;
            // Line breaks are normalised to CRLF for the parser. CRLF, lone CR and lone LF each
            // become a single CRLF.
            if (mailInfo.Body.IsNotEmpty())
            {
                // Converting CRLF to LF first keeps it from turning into two breaks. For example,
                // "a\r\nb\rc\nd" ends as "a\r\nb\r\nc\r\nd".
                mailInfo.Body = mailInfo.Body.Replace("\r\n", "\n").Replace("\r", "\n").Replace("\n", "\r\n");
            }
            mailInfo.EntryID = item.EntryID;
            mailInfo.Subject = item.Subject;
            // The sender is stored as an SMTP address through GetSenderSMTPAddress rather than the
            // raw sender field.
            mailInfo.SenderAddress = item.GetSenderSMTPAddress();

            return mailInfo;
        }
    }
}
