/*
 * Builds text filter criteria that link tasks to a contact, reads a contact's item property list
 * from the store, and saves a contact to Outlook. Both filter methods add OR-clauses to a list and
 * join them. Which clauses they add depends on the user flag ShowTasksMailMerge, on the global
 * UseConversationTopicFilter flag, and on which contact fields are filled. The property list is
 * read through a Redemption session, and the COM message it opens is released afterwards. Saving
 * is handed on to OutlookController.
 */
using System;
using System.Collections.Generic;
using System.Reflection;
using DevExpress.Data.Filtering;
using Elledex.Core.Items;
using Elledex.Core.OutlookHelper;
using Redemption;
using static Elledex.Core.Common;

namespace Elledex.Core
{
    public static partial class ContactExtensions
    {
        /// <summary>
        /// Filter für Tasks, wenn beim Kontakt nur der Firmenname belegt ist.
        /// </summary>
        public static string GetTaskFilterByCompanyName(ContactItem item)
        {
            var filterList = new List<string>();
            // Returns an empty filter when the contact is missing or has no company name, so no
            // company clause is built from a blank value.
            return item.IsNull() || item.CompanyName.IsEmpty()
                ? ""
                : ((Func<string>)(() =>
                {
                    // With ShowTasksMailMerge set, tasks are also matched through their
                    // MailMergeContacts collection. Parse binds the company name to each ? as a
                    // value rather than splicing it into the criteria text.
                    if (OIConfigUser.ShowTasksMailMerge)
                        filterList.Add(CriteriaOperator.Parse(
                            "([CompanyName] = ? OR Contains([VerteilerCompanyNames],?) OR [MailMergeContacts][[CompanyName] = ?])",
                            item.CompanyName, item.CompanyName, item.CompanyName)
                            .ToString());
                    else
                        filterList.Add(CriteriaOperator
                            .Parse("([CompanyName] = ? OR Contains([VerteilerCompanyNames],?))", item.CompanyName,
                                item.CompanyName).ToString());

                    return new[]
                        {
                            filterList.ToArray().JoinNotNullOrEmpty(" OR ")
                        }
                        .JoinNotNullOrEmpty(" OR ");
                }))();
        }

        /// <summary>
        /// Gibt den String zurück, der dem Kontakt Tasks zuordnet.
        /// </summary>
        public static string GetTaskFilter(ContactItem item)
        {
            var filterList = new List<string>();
            return item.IsNull()
                ? ""
                : ((Func<string>)(() =>
                {
                    // Each clause is independent, so a task matches if any one applies. For
                    // example, a contact with a company and an OIContactID but no topic gives
                    // "(company clause) OR [OIContactID] = '…' OR …".
                    if (item.CompanyName.IsNotEmpty())
                    {
                        if (OIConfigUser.ShowTasksMailMerge)
                            filterList.Add(CriteriaOperator.Parse(
                                "([CompanyName] = ? OR Contains([VerteilerCompanyNames],?) OR [MailMergeContacts][[CompanyName] = ?])",
                                item.CompanyName, item.CompanyName, item.CompanyName)
                                .ToString());
                        else
                            filterList.Add(CriteriaOperator
                                .Parse("([CompanyName] = ? OR Contains([VerteilerCompanyNames],?))", item.CompanyName,
                                    item.CompanyName).ToString());
                    }

                    // The contact ID is inserted at every {0} inside single quotes by string
                    // formatting, not by Parse binding.
                    if (item.OIContactID.IsNotEmpty())
                        if (OIConfigUser.ShowTasksMailMerge)
                            filterList.Add(
                                "[OIContactID] = '{0}' OR Contains([VerteilerContactIDs],'{0}') OR [MailMergeContacts][[OIContactID] = '{0}']"
                                    .FormatWith(item.OIContactID));
                        else
                            filterList.Add(
                                "[OIContactID] = '{0}' OR Contains([VerteilerContactIDs],'{0}')".FormatWith(
                                    item.OIContactID));

                    // OIConfig is tested for null before its flag is read, and the topic clause is
                    // added only when the contact has a topic.
                    if (OIConfig.IsNotNull() && OIConfig.UseConversationTopicFilter &&
                        item.ConversationTopic.IsNotEmpty()) filterList.Add(CriteriaOperator.Parse("[ConversationTopic] = ?", item.ConversationTopic).ToString());

                    return new[] {filterList.ToArray().JoinNotNullOrEmpty(" OR ")}.JoinNotNullOrEmpty(" OR ");
                }))();
        }

        /// <summary>
        /// ItemPropList für 'item' holen bzw. erstellen
        /// </summary>
        public static ItemPropList GetItemPropList(ContactItem obj, RDOSession session)
        {
            // A contact without an EntryID cannot be opened from the store, so the default contact
            // mapping is returned instead.
            return obj.IsNull()
                   || obj.EntryID.IsEmpty()
                ? ItemPropList.GetContactMapping()
                : ((Func<ItemPropList>)(() =>
                {
                    RDOMail mail = null;
                    try
                    {
                        // Missing.Value fills the optional COM arguments of GetMessageFromID.
                        mail = session.GetMessageFromID(obj.EntryID, Missing.Value, Missing.Value);
                        return mail.GetItemPropList();
                    }
                    finally
                    {
                        // Runs after the return value has been computed and also when an exception
                        // is thrown, so the RDOMail reference is always released.
                        OutlookExtension.ReleaseCom<RDOMail>(ref mail);
                    }
                }))();
        }

        /// <summary>
        /// Speichern eines Kontakts in Outlook
        /// </summary>
        public static void SaveToOutlook(
            this ContactItem obj,
            bool writeAll = false, RDOSession session = null)
        {
            // writeAll and session are passed on unchanged, so a null session is left for
            // SaveContactItem to handle.
            OutlookController.SaveContactItem(obj, writeAll, session);
        }
    }
}
