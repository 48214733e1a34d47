/*
 * Copies distribution-list and mail-merge properties from Outlook items in a folder into matching
 * XPO activity records. The folder overload builds a query for items where any of five string
 * properties is non-empty, optionally limited to items modified after a start date. It reports the
 * match count and per-item progress to Indexer, and passes each item to the item overload with one
 * shared unit of work. That overload finds the activity by EntryID, hands it the property values,
 * then commits or drops that item's changes. Errors are logged, not rethrown, at each level.
 */
using System;
using Microsoft.VisualBasic.CompilerServices;
using Elledex.Core.Items;
using DevExpress.Xpo;
using Redemption;
using DevExpress.Data.Filtering;
using Elledex.Core;
#nullable enable
#pragma warning disable IDE0079
#pragma warning disable CS1591, CS0078, CS1573, CS8981

namespace Elledex.Core
{
    [StandardModule]
    internal static partial class IndexerExtension
    {
        public static void SetExtendedPropsToIndex(RDOFolder2 folder, DateTime? startDate = null)
        {
            // Stays null if reading FolderPath throws; it is only used to label an error logged by
            // the outer handler.
            string? folderPath = null;
            try
            {
                folderPath = folder.FolderPath;
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                ProjectData.ClearProjectError();
            }

            try
            {
                UnitOfWork uow = Elledex.Core.Items.UnitOfWorkExtensions.CreateUnitOfWork();
                try
                {
                    // Each placeholder becomes a DASL property reference, so an item matches when
                    // at least one of the five properties is neither null nor empty.
                    string filter = "SELECT EntryID From Folder WHERE ({0} IS NOT NULL AND {0} <> '' OR {1} IS NOT NULL AND {1} <> '' OR {2} IS NOT NULL AND {2} <> '' OR {3} IS NOT NULL AND {3} <> '' OR {4} IS NOT NULL AND {4} <> '')".FormatWith(RDOExtension.GetDASLPropFilter("VerteilerExternObject", TagTypes.TypeUnicode), RDOExtension.GetDASLPropFilter("VerteilerContactIDs", TagTypes.TypeUnicode), RDOExtension.GetDASLPropFilter("VerteilerCategories", TagTypes.TypeUnicode), RDOExtension.GetDASLPropFilter("VerteilerInternString", TagTypes.TypeUnicode), RDOExtension.GetDASLPropFilter("OIMailMergeIDs", TagTypes.TypeUnicode));
					if (startDate.HasValue)
					{
						// The date is formatted as year-month-day with 24-hour time, inside
						// quotes, so it compares as text in the query.
						filter += " AND LastModificationTime > '{0}'".FormatWith(startDate.Value.ToString("yyyy-MM-dd HH:mm:ss"));
					}
					else
					{
						// Without a start date, every item with any modification time qualifies.
						filter += " AND LastModificationTime IS NOT NULL";
					}
					filter = SqlQueryCreatorHelper.AddFilter(filter);
					// The count gets only the condition after WHERE, while GetItems gets the whole
					// query; a count of zero skips progress reporting and the loop.
					int count = RDOExtension.GetCount<RDOFolder2>(folder, filter.GetAfter("WHERE"));
                    if (count > 0)
                    {
                        Indexer.OnNextCurrentFolderItemsCount(count);
                        int step = 0;
                        foreach (RDOMail current in RDOExtension.GetItems<RDOFolder2, RDOMail>(folder, filter, true))
                        {
                            SetExtendedPropsToIndex(current, uow);
                            // The checked increment throws OverflowException past int.MaxValue,
                            // which the outer handler logs.
                            step = checked(step + 1);
                            Indexer.OnNextCurrentStep(step);
                        }
                    }
				}
				finally
				{
					// The unit of work is shared by every item in the loop and is disposed once
					// here, even when the loop fails.
					if (uow is IDisposable disposable)
					{
						disposable.Dispose();
					}
				}
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				ex.Save(folderPath);
				ProjectData.ClearProjectError();
			}
        }

        public static void SetExtendedPropsToIndex(RDOMail rdoItem, UnitOfWork uow)
        {
            XPOActivity? xPOActivity = null;
            try
            {
                // FindObject can return null when no activity has this EntryID; the next call then
                // changes nothing, but CommitChanges still runs.
                xPOActivity = uow.FindObject<XPOActivity>(new BinaryOperator("EntryID", rdoItem.EntryID));
                SetExtendedPropsToIndex(rdoItem, xPOActivity);
                uow.CommitChanges();
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                // Dropping this item's pending edits keeps them out of later commits on the shared
                // unit of work.
                uow.DropChanges();
                // Errors whose text mentions MailMergeContactsActivities are swallowed without
                // being logged.
                if (!ex.ToString().ContainsEquivalenceTo("MailMergeContactsActivities"))
                {
                    string format = "OITaskID: {0}";
                    XPOActivity? xPOActivity2 = xPOActivity;
                    ex.Save(string.Format(format, (xPOActivity2 != null) ? xPOActivity2.OITaskID : null));
                }
                ProjectData.ClearProjectError();
            }
        }

        public static void SetExtendedPropsToIndex(RDOMail rdoItem, XPOActivity item)
        {
            if (!item.IsNull())
            {
                item.VerteilerCategories = rdoItem.GetFieldValueString("VerteilerCategories");
                item.VerteilerContactIDs = rdoItem.GetFieldValueString("VerteilerContactIDs");
                SetVerteilerPropsToIndex(item, Conversions.ToString(rdoItem.GetFieldValue("VerteilerExternObject", TagTypes.TypeUnicode)));
                item.VerteilerInternString = rdoItem.GetFieldValueString("VerteilerInternString");
                SetMailMergeContacts(item, rdoItem.GetFieldValueString("OIMailMergeIDs"));
            }
        }

        public static void SetMailMergeContacts(XPOActivity item, string contactIDs)
        {
            // The state object carries the activity so LinkContact, passed as a delegate, can
            // reach it.
            ContactLinkState state = new ContactLinkState();
            state.Activity = item;
            try
            {
                if (contactIDs.IsEmpty())
                {
                    return;
                }
                // IDs are split on semicolons with empty entries removed, so "a;;b;" links "a" and
                // "b"; an exception on any ID stops the rest and is logged with the task ID.
                contactIDs.Split(";".ToCharArray(), StringSplitOptions.RemoveEmptyEntries).ForEach(new Action<string>(state.LinkContact));
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                string format = "OITaskID: {0}";
                XPOActivity current = state.Activity;
                ex.Save(string.Format(format, (current != null) ? current.OITaskID : null));
                ProjectData.ClearProjectError();
            }
        }
    }
}
