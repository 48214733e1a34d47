/*
 * Looks up stored contacts for Outlook mails, and reads the explorer selection and the Outlook
 * category list. For each entry ID the mail is opened through the shared Redemption session. For
 * sent mail every recipient is looked up; otherwise the sender is looked up, falling back to SMTP
 * counter records filtered by the mail folder's criteria. When the collected contacts are not
 * exactly one, contacts sharing a company name are added. COM objects are released in finally
 * blocks right after each use.
 */
using DevExpress.Data.Filtering;
using DevExpress.Xpo;
using Elledex.Core.Items;
using static Elledex.Core.Items.MasterData;
using Microsoft.VisualBasic.CompilerServices;
using PGK.Extensions;
using Redemption;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Categories = Microsoft.Office.Interop.Outlook.Categories;


namespace Elledex.Core.OutlookHelper
{
    public static partial class OutlookController
    {
        /// <summary>
        /// Collects contacts for all given mails into one list, adding them through AddRangeUnique.
        /// An empty entry ID makes the whole call return null, even when earlier mails already
        /// produced contacts.
        /// </summary>
        public static ICollection<XPOContact> GetXPOContactsFromMailEntryIDs(UnitOfWork uow, ICollection<string> entryIDs, bool ignoreMDBDomains)
        {
            // Holds the parent folder of the mail being resolved, so the counter criteria follow
            // the current mail's folder.
            var selectedFolder = default(RDOFolder);
            try
            {
                var currentContacts = new List<XPOContact>();
                var selectedMail = default(RDOMail);
                foreach (string entryID in entryIDs)
                {
                    try
                    {
                        // The return happens inside the try, so the finally block still releases
                        // selectedMail first.
                        if (entryID.IsEmpty()) return null;
                        selectedMail = Common.RDOSession.GetMessageFromID(entryID);

                        // Load contact from matching SMTP address
                        Func<string, IEnumerable<XPOContact>> getContactsByCounterHandler = (smtpAddress) =>
                        {
                            // The lambda reads selectedMail when it is invoked, so it must run
                            // before the finally block releases that mail.
                            selectedFolder = (RDOFolder)selectedMail.Parent;
                            var foundContacts = new List<XPOContact>();
                            // Try first Counter
                            if (Common.TryFindSMTPAddressCountersCriteria(selectedFolder, true, out CriteriaOperator smtpCriteria))
                            {
                                // Counter criteria are tried with true first, and with false only
                                // when none is found. Each matching counter whose contact fits the
                                // criteria, or any counter when the criteria is null, yields its
                                // contact or else its untracked contact, ordered by Oid.
                                foundContacts = uow.Query<XPOSMTPCounter>().Where(i =>
                                  Common.IsMatchingMailAddress(smtpAddress, i.EmailAddress) &&
                                  (smtpCriteria == null || smtpCriteria.Fit(i.GetContact())))
                                  .Select(i => i.GetContact() ?? i.GetUnTrackedContact()).OrderBy(i => i.Oid).ToList();
                            }
                            else if (Common.TryFindSMTPAddressCountersCriteria(selectedFolder, false, out CriteriaOperator smtpCriteria2))
                            {
                                foundContacts = uow.Query<XPOSMTPCounter>().Where(i =>
                                 Common.IsMatchingMailAddress(smtpAddress, i.EmailAddress) &&
                                 (smtpCriteria2 == null || smtpCriteria2.Fit(i.GetContact())))
                                 .Select(i => i.GetContact() ?? i.GetUnTrackedContact()).OrderBy(i => i.Oid).ToList();
                            }
                            // When neither criteria lookup succeeds, an empty list is returned, so
                            // callers can call Any on the result.
                            return foundContacts;
                        };
                        // This branch ends in continue, so a sent mail skips both the sender
                        // lookup and the company-name expansion.
                        if (selectedMail.IsSentMail())
                        {
                            // Send mail only one different: Get all recepients
                            ICollection<XPOContact> foundedContacts = default;
                            foreach (var recepient in selectedMail.Recipients.Cast<RDORecipient>())
                            {
                                var recipientItem = recepient;
                                try
                                {
                                    // Recipient addresses may be in X.400 form and are converted
                                    // to SMTP first. An empty result skips that recipient.
                                    var address = ConvertX400ToSMTPAddressFromEmailAddress(recipientItem.Address);
                                    if (address.IsNotEmpty())
                                    {
                                        foundedContacts = uow.GetContactsByEmailAddress(address, false);
                                        if (foundedContacts.Any() == false)
                                        {
                                            foundedContacts = (ICollection<XPOContact>)getContactsByCounterHandler.Invoke(address);
                                        }
                                        if (foundedContacts.Any())
                                        {
                                            currentContacts.AddRangeUnique(foundedContacts);
                                        }
                                        foundedContacts.Clear();
                                    }
                                }
                                catch (Exception ex)
                                {
                                    // A failing recipient is dropped without logging, and the
                                    // remaining recipients are still processed.
                                    ProjectData.SetProjectError(ex);
                                    ProjectData.ClearProjectError();
                                }
                                finally
                                {
                                    // Each recipient is released on every iteration, whether or
                                    // not its lookup failed.
                                    OutlookExtension.ReleaseCom(ref recipientItem);
                                }
                            }
                            continue;
                        }
                        // Received mail is matched by its sender alone. The counter fallback runs
                        // only when no contact has that exact address.
                        var sender = selectedMail.GetSenderSMTPAddress();
                        var contacts = uow.GetContactsByEmailAddress(sender, false);
                        if (contacts.Any() == false)
                        {
                            contacts = (ICollection<XPOContact>)getContactsByCounterHandler.Invoke(sender);
                        }
                        if (contacts.Any())
                        {
                            currentContacts.AddRangeUnique(contacts);
                        }
                        // The check uses all contacts collected so far, across earlier mails too.
                        // With zero contacts the loop adds nothing. For example, when two contacts
                        // from one company were found, every contact whose non-empty company name
                        // matches theirs is added.
                        if (currentContacts.Count != 1)
                        {
                            var companyNameContacts = new List<XPOContact>();
                            foreach (var item in currentContacts)
                            {
                                // The company name is passed as a parse parameter, and the
                                // resulting criteria is turned back into a string for GetContacts.
                                var contactsByOSender = uow.GetContacts(CriteriaOperator.Parse("[CompanyName] <> '' AND [CompanyName] LIKE ?", item.CompanyName).ToString());
                                if (contactsByOSender.Any())
                                {
                                    companyNameContacts.AddRangeUnique(contactsByOSender);
                                }
                            }
                            if (companyNameContacts.Any())
                            {
                                currentContacts.AddRangeUnique(companyNameContacts);
                            }
                        }
                    }
                    catch (Exception ex)
                    {
                        ProjectData.SetProjectError(ex);
                        // The error is saved and cleared, and the loop goes on with the next entry
                        // ID.
                        MiscellaneousExtension.Save(ex, "");
                        ProjectData.ClearProjectError();
                    }
                    finally
                    {
                        OutlookExtension.ReleaseCom(ref selectedMail);
                    }
                }
                return currentContacts;
            }
            catch (Exception)
            {
                throw;
            }
        }
        
        /// <summary>
        /// Reads the selection on a worker task and waits at most 5000 ms for it. If the wait times
        /// out, the list is returned as it stands, which is the empty list from the start when the
        /// assignment has not run yet.
        /// </summary>
        public static List<string> GetMailEntryIdsListFromSelection(bool doNotClearSelection = false)
        {
            var mailEntryIdsList = new List<string>();
            Task.Run(() =>
            {
                // Items are read via dynamic, and those whose Entryid is null are skipped.
                mailEntryIdsList = Common.Explorer.Selection.Cast<object>().Where(i => ((dynamic)i).Entryid != null)
                .Select(i => (string)((dynamic)i).Entryid).ToList();
                if (doNotClearSelection == false)
                {
                    // Force clear selection to allow if possible to drag and drop
                    Common.Explorer.ClearSelection();
                }
            }).Wait(5000);
            return mailEntryIdsList;
        }

        /// <summary>
        /// Copies each Outlook category's name, color and shortcut key, then removes entries with
        /// duplicate names.
        /// </summary>
        public static List<Category> GetOlCategoriesMasterList()
        {
            var result = new List<Category>();
            var resultList = new List<Category>();

            try
            {
                // Only the first per-category error is shown to the user, and later ones are
                // silently cleared.
                var displayError = true;
                Categories _categories = Common.OutlookInstance.Session.Categories;
                int _categoriesCount = _categories.Count;
                // Outlook collections are indexed from 1, so the loop runs from 1 to Count
                // inclusive.
                for (int i = 1; i <= _categoriesCount; i++)
                {
                    var category = _categories[i];
                    try
                    {
                        resultList.Add(new Category
                        {
                            Name = category.Name,
                            ColorID = (int)category.Color,
                            ShortcutKey = (int)category.ShortcutKey
                        });
                    }
                    catch (Exception ex)
                    {
                        ProjectData.SetProjectError(ex);
                        if (displayError)
                        {
                            Common.ShowError(ex, false, "");
                            displayError = false;
                        }
                        ProjectData.ClearProjectError();
                    }
                    finally
                    {
                        OutlookExtension.ReleaseCom(ref category);
                    }
                }
                // The collection is put in an object variable to match the ref parameter of
                // ReleaseComObject.
                object categoriesObject = _categories;
                OutlookExtension.ReleaseComObject(ref categoriesObject);
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                // A failure at the collection level shows an error, and the categories read up to
                // that point are kept.
                Common.ShowError(ex, true, "");
                ProjectData.ClearProjectError();
            }
            try
            {
                // Keeps one entry per category name. If this throws, the unfiltered list is
                // returned instead.
                result = resultList.Distinct(i => i.Name).ToList();
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                result = resultList;
                ProjectData.ClearProjectError();
            }
            return result;
        }
    }
}
