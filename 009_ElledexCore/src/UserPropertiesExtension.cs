using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Linq;
using Elledex.Core.Items;

namespace Elledex.Core
{
    /// <summary>
    /// The user-defined properties (UserProperties.xml beside the global configuration, copied into the
    /// local working folder at start-up): the table, its rows and the names the index gives them.
    /// </summary>
    public static class UserPropertiesExtension
    {
        static string FilePath => Path.Combine(Common.LocalWorkingPath, "UserProperties.xml");

        /// <summary>Fills the table from the file (a new table when none is given); without a file the table stays empty.</summary>
        public static void LoadFromFile(ref dsUserProperties.UserPropertyDataTable table)
        {
            if (table == null)
                table = new dsUserProperties().UserProperty;
            if (!File.Exists(FilePath)) return;
            DataSet dataSet = table.DataSet;
            if (dataSet == null)
            {
                dataSet = new DataSet("dsUserProperties");
                dataSet.Tables.Add(table);
            }
            dataSet.ReadXml(FilePath);
        }

        public static dsUserProperties.UserPropertyDataTable GetUserPropertiesTable()
        {
            dsUserProperties.UserPropertyDataTable table = null;
            LoadFromFile(ref table);
            return table;
        }

        public static List<dsUserProperties.UserPropertyRow> GetUPProps() =>
            GetUserPropertiesTable().Rows.Cast<dsUserProperties.UserPropertyRow>().ToList();

        /// <summary>The property's name as a column of the index: without blanks, '-', '%', '&amp;', umlauts spelt out.</summary>
        public static string GetNormalizedUPName(dsUserProperties.UserPropertyRow up) => up.Name.GetNormalizedUPName();

        /// <summary>A user property's name as a column of the index (see above).</summary>
        public static string GetNormalizedUPName(this string name) =>
            (name ?? "").Replace(" ", "").Replace("-", "").Replace("%", "").Replace("&", "")
                .Replace("ä", "ae").Replace("Ä", "Ae").Replace("ö", "oe").Replace("Ö", "Oe").Replace("ü", "ue").Replace("Ü", "Ue").Replace("ß", "ss");
    }
}
