// Stand-in for DevExpress XtraGrid: the active filter's items by index (011's appointment report lists the filtered
// columns' captions).
using System.Linq;
using DevExpress.XtraGrid.Columns;

namespace DevExpress.XtraGrid.Views.Base
{
    public partial class ViewFilter
    {
        public ViewColumnFilterInfo this[int index]
        {
            get
            {
                var column = view.Columns.Where(c => c.FilterInfo.FilterString != "").ElementAt(index);
                return new ViewColumnFilterInfo(column, column.FilterInfo);
            }
        }
    }

    /// <summary>One item of a view's active filter: the column and its filter.</summary>
    public class ViewColumnFilterInfo
    {
        public ViewColumnFilterInfo(GridColumn column, ColumnFilterInfo filter) { Column = column; Filter = filter; }
        public GridColumn Column { get; }
        public ColumnFilterInfo Filter { get; }
    }
}

namespace DevExpress.XtraGrid.Views.Base
{
    public partial class ColumnView
    {
        /// <summary>Applies the columns' filters (they apply at once here, so the grid is only redrawn).</summary>
        public void ApplyColumnsFilter() => GridControl?.Refresh();
    }
}

namespace DevExpress.XtraGrid
{
    public partial class StyleFormatConditionCollection
    {
        /// <summary>Adds the condition; it knows the collection it stands in (011's condition editor finds its position).</summary>
        public new void Add(StyleFormatCondition condition) { condition.Collection = this; base.Add(condition); }
    }

    public partial class StyleFormatCondition
    {
        public StyleFormatConditionCollection Collection { get; internal set; }
    }
}
