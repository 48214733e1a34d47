/*
 * Reads one folder's items through Redemption into a DataTable with an SQL-style filter, adds
 * computed start, end, folder-path and flag columns, then merges the rows into the caller's table.
 * Exceptions are swallowed, and the completion notification always fires from finally.
 */
#pragma warning disable IDE0060 // Nicht verwendete Parameter entfernen

using System;
using System.Data;
using System.Linq;
using Microsoft.VisualBasic.CompilerServices;
using PGK.Extensions;
using Redemption;
using static PGK.Extensions.EnumerableExtensions;
using static PGK.Extensions.StringExtensions;

namespace Elledex.Core
{

    internal static partial class IndexerExtension
    {
        public static void StartIndexingAppointmentFolder(RDOFolder2 folder, DataTable tbl, DateTime? startdate = null, DateTime? start = null)
        {
            // Declared outside try so finally can report it; it is still null if an exception
            // occurs before the folder path is built.
            string customer = null;
            try
            {
                // Any ORDER BY clause is cut off so extra conditions can be appended, and one
                // ordering is added back at the end.
                string saveToIndexProperty = GetSaveToIndexProperties(folder).GetSQLFilter(startdate).GetBefore("ORDER BY");
                if (start.HasValue)
                {
                    // Only the date part is used, so a start at 14:30 filters from midnight of
                    // that day.
                    string filter = "Start >= '{0}'".FormatWith((start.Value.Date).ToString("yyyy-MM-dd HH:mm"));
                    // With a startdate the base filter gets an AND condition; without one, a WHERE
                    // clause is opened.
                    if (startdate.HasValue)
                        saveToIndexProperty += string.Format(" AND {0}", filter);
                    else
                        saveToIndexProperty += string.Format(" WHERE {0}", filter);
                }

                saveToIndexProperty += " ORDER BY LastModificationTime";
                using (DataTable item = folder.GetItemsAsDataTable(saveToIndexProperty))
                {
                    DataColumn[] primaryKeys = item.Columns.Cast<DataColumn>().Where((DataColumn c) => c.ColumnName.In("PathItemName", "EntryID")).ToArray();
                    if (primaryKeys.Any())
                    {
                        // Start is rebuilt from two OLE Automation doubles, a whole-day part plus
                        // a time fraction; for example, 45000 + 0.5 gives noon of day 45000.
                        item.AsEnumerable().Where((DataRow row) => row["MessageClass"].ToString().StartsWith("IPM.Appointment")).ToArray()
                            .ForEach((DataRow row) => row["Start"] = DateTime.FromOADate((double)row["AppointmentStartWhole"] + (double)row["AppointmentStartTime"]));
                        // With a key set, Merge can match rows already in tbl instead of appending
                        // duplicates.
                        item.PrimaryKey = primaryKeys;
                    }

                    item.AddTerminKostenExpressionColumns();
                    DataColumn dataColumn = item.Columns.Add("FolderPathName", typeof(string));
                    customer = string.Format("{0}\\{1}", folder.Store.Name, folder.Name);
                    item.AsEnumerable().ForEach((DataRow row) => row[dataColumn] = customer);
                    item.Columns.Add("FullLoaded", typeof(bool)).DefaultValue = false;
                    item.Columns.Add("Zustaendig", typeof(string));
                    item.AsEnumerable().ForEach(delegate (DataRow row)
                    {
                        if (row["Gelesen"].GetType().Name == "String")
                            row["Gelesen"] = Microsoft.VisualBasic.CompilerServices.Conversions.ChangeType(row["Gelesen"], typeof(bool));
                    });
                    item.Columns.Add("_End", typeof(DateTime));
                    // _End stays DBNull when end equals start.
                    item.AsEnumerable().Where((DataRow row) => !row["AppointmentEndWhole"].Equals(row["AppointmentStartWhole"]) || !row["AppointmentEndTime"].Equals(row["AppointmentStartTime"])).ForEach(delegate (DataRow row)
                    {
                        row["_End"] = Indexer.GetEndTimeFromRow(row);
                    });
                    Indexer.OnNextCurrentAppointmentFolderPath(customer);
                    tbl.Merge(item);
                }
            }
            catch (Exception ex)
            {
                // The error is recorded and cleared at once, so failures are discarded.
                ProjectData.SetProjectError(ex);
                ProjectData.ClearProjectError();
            }
            finally
            {
                Indexer.OnNextCurrentAppointmentFolderCompleted(customer);
            }
        }
    }

}
