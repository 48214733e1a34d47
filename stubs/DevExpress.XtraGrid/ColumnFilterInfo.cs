// Stand-in for DevExpress.XtraGrid (DevExpress's data grid): a column filter on one value, as the views'
// boolean column filters set it.
namespace DevExpress.XtraGrid.Columns
{
    public partial class ColumnFilterInfo
    {
        public ColumnFilterInfo(GridColumn column, object value) : this(FilterFor(column, value)) { Value = value; }

        static string FilterFor(GridColumn column, object value) =>
            "[" + column.FieldName + "] = " + (value is string s ? "'" + s.Replace("'", "''") + "'"
                : value is bool b ? (b ? "True" : "False")
                : System.Convert.ToString(value, System.Globalization.CultureInfo.InvariantCulture));
    }
}
