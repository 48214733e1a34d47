/*
 * Runs SQL-style queries against the Redemption MAPI tables of a folder's items or subfolders,
 * returning either a single count or the full result set as a DataTable, and gathers recipient
 * SMTP addresses from a mail. Query results are late-bound recordsets whose BOF flag marks an
 * empty result. Each method releases the COM objects it obtains once it is done with them.
 * Failures while counting are passed to Save and yield 0, while failures while reading recipients
 * return the addresses collected so far.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.OleDb;
using System.Linq;
using System.Runtime.CompilerServices;
using Elledex.Core;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using PostSharp.Patterns.Diagnostics;
using Redemption;

namespace Elledex.Core
{
    public static partial class RDOExtension
    {
        /// <summary>The number of the folder's items that match the filter (see GetCount).</summary>
        public static int GetCount<T>(T folder, string whereStatement) where T : RDOFolder => GetCount(folder.Items.MAPITable, whereStatement);

        /// <summary>The number of the folder's subfolders that match the filter (see GetCount).</summary>
        public static int GetFolderCount(RDOFolder folder, string whereStatement) => GetCount(folder.Folders.MAPITable, whereStatement);

        /// <summary>
        /// Builds "SELECT Count(*) FROM Folder" plus a WHERE clause made from the filter. For
        /// example, "Importance = 2" becomes "WHERE Importance = 2". A filter that already contains
        /// "where" is rebuilt from the text after it, taken from a lower-cased copy, so the whole
        /// condition ends up lower-case. An empty filter adds no clause and counts every row.
        /// </summary>
        public static int GetCount(MAPITable mtbl, string whereStatement)
        {
            // Declared outside the try so the finally block can release it.
            object record = null;
            try
            {
                if (StringExtensions.IsNotEmptyOrWhiteSpace(whereStatement) && !StringExtensions.ContainsEquivalenceTo(whereStatement, "where"))
                {
                    whereStatement = StringExtensions.FormatWith("WHERE {0}", whereStatement);
                }
                else if (StringExtensions.ContainsEquivalenceTo(StringExtensions.IfEmpty(whereStatement, ""), "where"))
                {
                    whereStatement = StringExtensions.FormatWith("WHERE {0}", StringExtensions.GetAfter(whereStatement.ToLower(), "where"));
                }
                string str = StringExtensions.FormatWith("SELECT Count(*) FROM Folder {0}", whereStatement);
                record = RuntimeHelpers.GetObjectValue(mtbl.ExecSQL(str));
                // When BOF is true the recordset has no row, so the result is 0. Otherwise the
                // first field of the current row holds the count.
                return Conversions.ToBoolean(NewLateBinding.LateGet(record, null, "BOF", new object[0], null, null, null)) ? 0 : Conversions.ToInteger(NewLateBinding.LateGet(NewLateBinding.LateGet(record, null, "Fields", new object[1]
                {
          (object) 0
                }, null, null, null), null, "Value", new object[0], null, null, null));
            }
            catch (Exception ex)
            {
                // Sets and clears the Visual Basic error state, passes the exception to Save, and
                // then falls through to return 0.
                ProjectData.SetProjectError(ex);
                ex.Save("");
                ProjectData.ClearProjectError();
            }
            finally
            {
                OutlookExtension.ReleaseComObject(ref record);
            }
            return 0;
        }

        /// <summary>
        /// Runs the caller's complete SQL on the items table. The collection and the table are
        /// released right after ExecSQL, before the recordset is read.
        /// </summary>
        public static DataTable GetItemsAsDataTable<T>(this T folder, string sqlCommand)
          where T : IRDOFolder
        {
            DataTable dataTable = new DataTable("Result");
            RDOItems items = folder.Items;
            MAPITable mapiTable = items.MAPITable;
            OutlookExtension.ReleaseCom<RDOItems>(ref items);
            object obj = RuntimeHelpers.GetObjectValue(mapiTable.ExecSQL(sqlCommand));
            OutlookExtension.ReleaseCom<MAPITable>(ref mapiTable);
            try
            {
                // An empty result returns the empty "Result" table without calling Fill.
                if (Conversions.ToBoolean(NewLateBinding.LateGet(obj, null, "BOF", new object[0], null, null, null)))
                    return dataTable;
                using (OleDbDataAdapter oleDbDataAdapter = new OleDbDataAdapter())
                {
                    // The Fill overload that takes an object copies the rows of the recordset into
                    // the table.
                    oleDbDataAdapter.Fill(dataTable, RuntimeHelpers.GetObjectValue(obj));
                    foreach (DataColumn current in dataTable.Columns)
                    {
                        // Removes single quotes from every column name.
                        current.ColumnName = current.ColumnName.Replace("'", "");
                    }
                    return dataTable;
                }
            }
            finally
            {
                // Runs on every exit, including the early return for an empty result.
                OutlookExtension.ReleaseComObject(ref obj);
            }
        }

        public static string GetToSMTPAddresses(RDOMail mail)
        {
            // Joins the To recipients' addresses into one string separated by "; ".
            return RDOExtension.GetSMTPAddresses(mail, rdoMailRecipientType.olTo).ToArray<string>().JoinNotNullOrEmpty("; ");
        }

        public static IEnumerable<string> GetSMTPAddresses(
          RDOMail mail,
          rdoMailRecipientType recType = rdoMailRecipientType.olOriginator)
        {
            List<string> stringList = new List<string>();
            RDORecipients recipients = null;
            try
            {
                recipients = mail.Recipients;
                int count = recipients.Count;
                // The Recipients collection is indexed from 1 to Count.
                int index = 1;
                while (index <= count)
                {
                    RDORecipient rdoRecipient = recipients[(object)index];
                    // Only recipients whose Type equals recType are added, each address read
                    // through GetSMTPAddress.
                    if (ObjectExtensions.IsNull<rdoMailRecipientType>(recType) || rdoRecipient.Type == (int)recType)
                        stringList.Add(GetSMTPAddress(rdoRecipient));
                    // Each recipient is released inside the loop, before the next one is fetched.
                    OutlookExtension.ReleaseCom<RDORecipient>(ref rdoRecipient);
                    checked { ++index; }
                }
            }
            catch (Exception ex)
            {
                // The error is cleared without logging, and the addresses gathered before the
                // failure are still returned.
                ProjectData.SetProjectError(ex);
                ProjectData.ClearProjectError();
            }
            finally
            {
                OutlookExtension.ReleaseCom<RDORecipients>(ref recipients);
            }
            return stringList;
        }
    }
}
