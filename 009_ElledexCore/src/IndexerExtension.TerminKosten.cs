using System;
using System.Data;

namespace Elledex.Core
{
    internal static partial class IndexerExtension
    {
        /// <summary>
        /// Adds the minute columns that the appointment views' cost expressions compute with
        /// (DurationMinutes, TerminDifferenzMinutes, TerminFahrzeitMinutes), from Duration,
        /// TerminDifferenz and TerminFahrzeit: a time span counts its minutes, a number is minutes.
        /// </summary>
        public static void AddTerminKostenExpressionColumns(this DataTable table)
        {
            foreach (var source in new[] { "Duration", "TerminDifferenz", "TerminFahrzeit" })
            {
                string name = source + "Minutes";
                if (table.Columns.Contains(name))
                    continue;
                DataColumn column = table.Columns.Add(name, typeof(int));
                if (!table.Columns.Contains(source))
                    continue;
                foreach (DataRow row in table.Rows)
                {
                    object value = row[source];
                    if (value is TimeSpan span)
                        row[column] = (int)span.TotalMinutes;
                    else if (value != null && value != DBNull.Value && double.TryParse(Convert.ToString(value), out double minutes))
                        row[column] = (int)minutes;
                }
            }
        }
    }
}
