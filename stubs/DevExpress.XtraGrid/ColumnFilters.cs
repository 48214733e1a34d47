// Stand-in for DevExpress.XtraGrid: a column's filter is part of its view's active filter, as 013's date and
// protection filters set it; a filter on one column that the view is given goes to that column, as in the designer.
using System.Linq;
using System.Text.RegularExpressions;
using DevExpress.XtraGrid.Columns;

namespace DevExpress.XtraGrid.Columns
{
    public partial class GridColumnCollection
    {
        internal DevExpress.XtraGrid.Views.Base.ColumnView Owner { get; set; }
    }
}

namespace DevExpress.XtraGrid.Views.Base
{
    public partial class ColumnView
    {
        /// <summary>The column whose field alone a filter names ("[EntryDate] >= #2024-01-01#"), else null.</summary>
        GridColumn ColumnOf(string filter)
        {
            var m = Regex.Match(filter, @"^\s*\[([^\]]+)\][^\[]*$");
            if (!m.Success || Regex.IsMatch(filter, @"\s(and|or)\s", RegexOptions.IgnoreCase)) return null;
            return Columns.ColumnByFieldName(m.Groups[1].Value);
        }

        /// <summary>A filter the view was given (in the designer, before its columns) on one column's field becomes the column's.</summary>
        internal void TakeColumnFilter()
        {
            var column = ColumnOf(activeFilter);
            if (column != null) { column.FilterInfo = new ColumnFilterInfo(activeFilter); activeFilter = ""; }
        }

        /// <summary>A new filter replaces the columns' filters; one on a single column becomes that column's.</summary>
        bool SetColumnFilter(string filter)
        {
            var column = ColumnOf(filter);
            foreach (var c in Columns.Where(c => c != column && c.FilterInfo.FilterString != "")) c.FilterInfo = new ColumnFilterInfo("");
            if (column == null) return false;
            activeFilter = "";
            column.FilterInfo = new ColumnFilterInfo(filter);
            return true;
        }

        string WithColumnFilters(string filter)
        {
            var parts = new[] { filter }.Concat(Columns.Select(c => c.FilterInfo.FilterString)).Where(f => f != "").ToList();
            return parts.Count == 1 ? parts[0] : string.Join(" And ", parts.Select(f => "(" + f + ")"));
        }
    }
}
