/*
 * Maps Outlook folders to their configured entries and stored Folder records, and copies one
 * DataTableReader row into an XPO item. SetValues walks the supplied column names by position and
 * converts each value according to the type of the matching member. A failure on one column is
 * recorded and the loop moves on to the next.
 */
using DevExpress.Xpo;
using static Elledex.Core.Configuration.Config.OutlookConfig;
using Elledex.Core.Items;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using Redemption;
using static Elledex.Core.Common;
using PostSharp.Patterns.Diagnostics;

namespace Elledex.Core
{
    internal static partial class IndexerExtension
    {
        /// <summary>
        /// Get the purpose of an Outlook Folder
        /// </summary>
        /// <param name="obj">Outlook Folder Object</param>
        /// <returns>Description and EntryID of the Outlook Folder</returns>
        [PostSharp.Patterns.Diagnostics.Log()]
        public static OLFolderConfig GetFolderIDs(Folder obj)
        {
            // Contact folders are searched before task folders, and the first entry with an equal
            // EntryID wins; with no match the result is the default value.
            return OIConfig.Outlook.GetContactFolders().Concat(OIConfig.Outlook.GetTaskFolders()).FirstOrDefault(c => c.EntryID.Equals(obj.EntryID));
        }

        /// <summary>
        /// Convert a RDOFolder2 to a Folder
        /// </summary>
        /// <param name="obj">RDOFolder2</param>
        /// <param name="uow">UnitOfWork</param>
        /// <returns>Folder</returns>
        [PostSharp.Patterns.Diagnostics.Log()]
        public static Folder ToFolder(this RDOFolder2 obj, UnitOfWork uow)
        {
            // The folder is found by its own EntryID first; only when that finds nothing is the
            // public-folder entry ID property, converted to a string, tried, and whatever that
            // second lookup returns is passed back unchecked.
            var folder = XPOExtension.FindObject<Folder>(uow, "EntryID", obj.EntryID, false);
            if (folder.IsNull())
            {
                folder = XPOExtension.FindObject<Folder>(uow, "EntryID", obj.BinaryFieldToString(MAPITags.PR_PUBLIC_FOLDER_ENTRYID), false);
            }

            return folder;
        }

        /// <summary>
        /// Set the values for each item based on the data reader
        /// </summary>
        /// <param name="reader">DataReader object</param>
        /// <param name="item">XPO item</param>
        /// <param name="columnNames">Column names</param>
        /// <returns>XPO item</returns>
        [PostSharp.Patterns.Diagnostics.Log()]
        public static XPOBaseItem SetValues(this DataTableReader reader, XPOBaseItem item, IEnumerable<string> columnNames)
        {
            // Use the column order so not dealing with changing case
            int columnIndex = 0;

            // The names must follow the reader's column order, because each value is read by
            // position through columnIndex rather than by name.
            foreach (var name in columnNames)
            {
                try
                {
                    // A name with no matching member is skipped, and the finally block still
                    // advances columnIndex so later columns stay aligned.
                    var f = item.ClassInfo.FindMember(name);
                    if (f.IsNull())
                        continue;

                    if (reader.IsDBNull(columnIndex))
                    {
                        item.SetMemberValue(f.Name, null);
                        continue;
                    }

                    if (f.MemberType.Equals(typeof(TimeSpan)) || f.MemberType.Equals(typeof(TimeSpan?)))
                    {
                        // The member is read by its name with 0 as the default, and that whole
                        // number is taken as minutes; for example 90 becomes 1 hour 30 minutes,
                        // while 0 leaves the member null.
                        var s = reader.GetInt32(f.Name, 0);
                        if (s == 0)
                        {
                            item.SetMemberValue(f.Name, null);
                            continue;
                        }

                        item.SetMemberValue(f.Name, new TimeSpan(0, s,0));
                        continue;
                    }

                    if (f.MemberType.Equals(typeof(DateTime)) || f.MemberType.Equals(typeof(DateTime?)))
                    {
                        var x = reader.GetDateTime(f.Name, DateTime.MinValue);

                        // Years outside 1900 to 3000 are stored as null, so the DateTime.MinValue
                        // fallback, whose year is 1, also ends up null.
                        if (x.IsNull() || !x.Year.IsBetween(1900, 3000))
                        {
                            item.SetMemberValue(f.Name, null);
                            continue;
                        }

                        // These listed members keep the value as read; every other date member is
                        // converted with ToLocalTime.
                        if ((f.Name).EqualsAny(new string[] { "CreationTime", "LastModificationTime", "Start", "End", "ReminderTime", "DueDate" }))
                        {
                            item.SetMemberValue(f.Name, x);
                            continue;
                        }

                        item.SetMemberValue(f.Name, x.ToLocalTime());
                        continue;
                    }

                    if (f.MemberType.Equals(typeof(SelectedMailingAddress?)))
                    {
                        // This enum is assigned to the property directly instead of through the
                        // member name.
                        item.SelectedMailingAddress = (SelectedMailingAddress)Conversions.ToInteger(reader[columnIndex]);
                        continue;
                    }

                    if (f.MemberType.Equals(typeof(MailMergeType?)))
                    {
                        item.SetMemberValue(f.Name, (MailMergeType)reader[columnIndex]);
                        continue;
                    }

                    item.SetMemberValue(f.Name, reader[columnIndex]);
                }
                catch (Exception ex)
                {
                    // The error is saved with the column name, and the loop continues with the
                    // next column.
                    ex.Save(name);
                }
                finally
                {
                    columnIndex++;
                }
            }

            // The same item that was passed in is returned, now updated.
            return item;
        }
    }
}
