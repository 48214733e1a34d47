/*
 * Fills distribution-list index fields on activities and indexes the mail-merge contacts of
 * Outlook folder items read through Redemption. SetVerteilerPropsToIndex joins contacts resolved
 * from the verteiler object with contact IDs already stored on the activity. It then writes
 * semicolon-joined ID, company, e-mail, file-as and name lists back to the activity.
 * SetMailMergeItemsToIndex counts the folder items that carry mail-merge IDs and reports the count
 * and per-item progress to Indexer. It updates each matching activity in one shared unit of work.
 */
using Microsoft.VisualBasic.CompilerServices;
using Redemption;
using System;
using System.Collections.Generic;
using System.Linq;
using Elledex.Core.Items;

// ReSharper disable MemberHidesStaticFromOuterClass
// ReSharper disable EmptyGeneralCatchClause
// ReSharper disable RedundantNameQualifier
// ReSharper disable ArrangeStaticMemberQualifier

namespace Elledex.Core
{
    internal static partial class IndexerExtension
    {
        public static void SetVerteilerPropsToIndex(XPOActivity item, string verteilerObj)
        {
            if (item is not null)
            {
                var oabContacts = new List<XPOContact>(Elledex.Core.Items.VerteilerExtern.GetVerteilerOAB(verteilerObj));
                var oabContactIDs = oabContacts.Where((c) => !StringExtensions.IsNullOrWhiteSpace(c.ContactID)).Select(c => c.ContactID, sortResult: true).ToArray();
                // Stored IDs are split on ';' and blank entries are dropped before they are merged
                // with the resolved contact IDs.
                var contactEntryIDs = item.VerteilerContactIDs.IfEmpty("").Split(";").Where(cs => !StringExtensions.IsNullOrWhiteSpace(cs)).ToArray();
                var allContactIDs = oabContactIDs.Concat(contactEntryIDs).Distinct().ToArray();
                // Contacts without an ID are removed so the name, company and address lists below
                // cover only identified contacts.
                oabContacts.RemoveWhere(c => StringExtensions.IsNullOrWhiteSpace(c.ContactID));
                // Single quotes are doubled, so O'Neil becomes 'O''Neil' in the criteria, and one
                // ContactID comparison per ID is ORed together.
                var criteria = allContactIDs.Select(cs => StringExtensions.FormatWith("(Contact.ContactID='{0}')", new[] { cs.Replace("'", "''") }), sortResult: true).ToArray().JoinNotNullOrEmpty(" OR ");
                using var knownContacts = new DevExpress.Xpo.XPCollection<XPOContact>(item.Session);
                // With no IDs the criteria is empty, so no query is set and no stored contacts are
                // merged in.
                if (StringExtensions.IsNotEmptyOrWhiteSpace(criteria))
                {
                    knownContacts.CriteriaString = criteria;
                    // Contacts found in the session for these IDs are added to the resolved
                    // contacts.
                    oabContacts.AddRangeUnique(knownContacts);
                }

                item.VerteilerContactIDs = allContactIDs.JoinNotNullOrEmpty("; ");
                item.VerteilerCompanyNames = oabContacts.Select(c => c.CompanyName, sortResult: true).Distinct().ToArray().JoinNotNullOrEmpty("; ");
                item.VerteilerEmailAddresses = oabContacts.Select(c => c.EMailAddress1, sortResult: true).Distinct().ToArray().JoinNotNullOrEmpty("; ");
                item.VerteilerFileAs = oabContacts.Select(c => c.FileAs, sortResult: true).Distinct().ToArray().JoinNotNullOrEmpty("; ");
                item.VerteilerNames = oabContacts.Select(c => c.FullName, sortResult: true).Distinct().ToArray().JoinNotNullOrEmpty("; ");
            }
        }

        public static void SetMailMergeItemsToIndex(RDOFolder2 folder)
        {
            // The folder path is read only for the error log, and a failure leaves it null.
            String folderName = null;

            try
            {
                folderName = folder.FolderPath;
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                ProjectData.ClearProjectError();
            }

            try
            {
                using (var unit = Items.UnitOfWorkExtensions.CreateUnitOfWork())
                {
                    // The query selects items whose OIMailMergeIDs property is non-empty and that
                    // have a modification time.
                    string definition = "SELECT EntryID From Folder WHERE {0} IS NOT NULL AND {0} <> '' AND LastModificationTime IS NOT NULL".FormatWith(RDOExtension.GetDASLPropFilter("OIMailMergeIDs", Redemption.TagTypes.TypeUnicode));
                    definition = SqlQueryCreatorHelper.AddFilter(definition);
                    // The count uses only the condition part after WHERE.
                    var itemCount = RDOExtension.GetCount(folder, StringExtensions.GetAfter(definition, "WHERE"));
                    if (itemCount > 0)
                    {
                        // The total is reported before iterating so the step numbers below can be
                        // related to it.
                        Indexer.OnNextCurrentFolderItemsCount(itemCount);
                        var currentItem = 0;
                        var items = folder.GetItems<RDOFolder2, RDOMail>(definition, true);

                        foreach (var rdomail in items)
                        {
                            XPOActivity xpoActivity = null;
                            try
                            {
                                try
                                {
                                    xpoActivity = XPOExtension.GetActivityByEntryID(unit, rdomail.EntryID);
                                    SetMailMergeContacts(xpoActivity, rdomail.GetFieldValueString("OIMailMergeIDs"));
                                    // Each item is committed on its own, so a failure drops only
                                    // that item's pending changes.
                                    unit.CommitChanges();
                                }
                                catch (Exception ex)
                                {
                                    ProjectData.SetProjectError(ex);
                                    unit.DropChanges();
                                    MiscellaneousExtension.Save(ex, $"OITaskID: {xpoActivity?.OITaskID}");
                                    ProjectData.ClearProjectError();
                                }
                            }
                            finally
                            {
                                // This runs in finally so progress advances even for failed items,
                                // and checked throws on overflow.
                                currentItem = checked(currentItem + 1);
                                Indexer.OnNextCurrentStep(currentItem);
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                // Errors from the query or the unit of work are logged with the folder path.
                MiscellaneousExtension.Save(ex, folderName);
                ProjectData.ClearProjectError();
            }
        }

        public static void SaveToIndex(this RDOTaskItem obj)
        {
            // The task item is cast to RDOMail so it goes through the generic XPOActivity
            // overload.
            SaveToIndex<XPOActivity>((Redemption.RDOMail)obj);
        }
    }
}
