using System;
using System.Linq;

namespace Elledex.Core
{
    public partial class ItemPropList
    {
        /// <summary>
        /// The query (SQL of a folder's MAPI table) that reads the list's properties from the folder's items: each
        /// property as its filter tag; with startdate only the items changed since then; ordered by their last change.
        /// </summary>
        public string GetSQLFilter(DateTime? startdate = null)
        {
            var sql = "SELECT {0} FROM Folder".FormatWith(string.Join(", ", this.Select(p => p.GetFilterTag()).Where(t => t.IsNotEmpty()).Distinct()));
            if (startdate.HasValue)
                sql += " WHERE LastModificationTime >= '{0}'".FormatWith(startdate.Value.ToString("yyyy-MM-dd HH:mm"));
            return sql + " ORDER BY LastModificationTime";
        }
    }
}
