using System;
using System.Linq;

namespace Elledex.Core;

public partial class ItemPropList
{
    /// <summary>
    /// The folder query that reads the list's properties (each under its SqlASName where it has one),
    /// oldest change first; with a start date only items changed after it.
    /// </summary>
    public string GetSQLFilter(DateTime? startDate = null)
    {
        var columns = this.Select(m => m.GetFilterTag() + (string.IsNullOrEmpty(m.SqlASName) ? "" : " AS " + m.SqlASName)).Distinct();
        string sql = "SELECT " + string.Join(", ", columns) + " FROM Folder";
        if (startDate.HasValue)
            sql += " WHERE LastModificationTime > '" + startDate.Value.ToString("yyyy-MM-dd HH:mm:ss") + "'";
        return sql + " ORDER BY LastModificationTime";
    }
}
