// Stand-in for DevExpress.XtraGrid (DevExpress's data grid): the further view, column and grid members the
// screens call: hit tests, the data controller's rows, visible and grouped columns, the selected cells,
// the embedded navigator's buttons and the Excel export (written as CSV text, as no spreadsheet writer
// is here).
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Base;
using DevExpress.XtraGrid.Views.Grid;
using DevExpress.XtraGrid.Views.Grid.ViewInfo;

namespace DevExpress.XtraGrid
{
    public partial class GridControl
    {
        public DevExpress.XtraEditors.ControlNavigator EmbeddedNavigator { get; } = new DevExpress.XtraEditors.ControlNavigator();

        /// <summary>The main view's visible columns and rows, as text separated by tabs.</summary>
        public void ExportToXlsx(string path)
        {
            var view = MainView as ColumnView;
            var columns = view?.Columns.Where(c => c.Visible).OrderBy(c => c.VisibleIndex).ToList() ?? new List<GridColumn>();
            var lines = new List<string> { string.Join("\t", columns.Select(c => c.Caption)) };
            for (int i = 0; i < (view?.RowCount ?? 0); i++) lines.Add(string.Join("\t", columns.Select(c => Convert.ToString(view.GetRowCellValue(i, c)))));
            // Writes plain lines of text at the path, not an XLSX workbook as the DevExpress grid
            // does, so a spreadsheet program reading the file sees one tab-separated table.
            File.WriteAllLines(path, lines);
        }
    }

    public partial class GridFormatRule
    {
        public string Name { get; set; } = "";
        public DevExpress.XtraEditors.FormatConditionRuleBase Rule { get; set; }
    }

}

namespace DevExpress.XtraEditors
{
    public partial class ControlNavigator
    {
        public NavigatorButtons Buttons { get; } = new NavigatorButtons();
        public Padding Margin { get; set; }
    }

    public partial class NavigatorButton
    {
        bool visible = true, enabled = true;
        /// <summary>The navigator shows a button as its Visible and Enabled stand, whenever they change.</summary>
        internal event EventHandler Changed;
        public bool Visible { get => visible; set { visible = value; Changed?.Invoke(this, EventArgs.Empty); } }
        public bool Enabled { get => enabled; set { enabled = value; Changed?.Invoke(this, EventArgs.Empty); } }
        public string Hint { get; set; } = "";
        public int ImageIndex { get; set; } = -1;
    }

    public partial class NavigatorButtons
    {
        public NavigatorButton Append { get; } = new NavigatorButton();
        public NavigatorButton Remove { get; } = new NavigatorButton();
        public NavigatorButton Edit { get; } = new NavigatorButton();
        public NavigatorButton EndEdit { get; } = new NavigatorButton();
        public NavigatorButton CancelEdit { get; } = new NavigatorButton();
        public NavigatorButton First { get; } = new NavigatorButton();
        public NavigatorButton Last { get; } = new NavigatorButton();
        public NavigatorButton Next { get; } = new NavigatorButton();
        public NavigatorButton Prev { get; } = new NavigatorButton();
        public NavigatorButton NextPage { get; } = new NavigatorButton();
        public NavigatorButton PrevPage { get; } = new NavigatorButton();
    }
}

namespace DevExpress.XtraGrid.Columns
{
    public partial class GridColumn
    {
        public Type UnboundDataType { get; set; }
        public ImageOptions ImageOptions { get; } = new ImageOptions();
        public OptionsColumnEditForm OptionsEditForm { get; } = new OptionsColumnEditForm();
        public ColumnView ParentView => View;
        public void ClearFilter() => FilterInfo = new ColumnFilterInfo("");
        public bool ShowUnboundExpressionMenu { get; set; }
        public string GetTextCaption() => Caption;
        /// <summary>The type of the column's values: the unbound type, else the data source's property type.</summary>
        public Type ColumnType
        {
            get
            {
                if (UnboundDataType != null) return UnboundDataType;
                var source = View?.GridControl?.DataSource;
                var p = source == null ? null : ListBindingHelper.GetListItemProperties(source).Find(FieldName, true);
                return p?.PropertyType ?? typeof(object);
            }
        }
        public void Group() => GroupIndex = 0;
        public void UnGroup() => GroupIndex = -1;
    }

    public partial class OptionsColumn { public bool AllowShowHide { get; set; } = true; }

    public partial class ColumnFilterInfo { public object Value { get; set; } }

    public class OptionsColumnEditForm { public int RowSpan { get; set; } = 1; public bool UseEditorColRowSpan { get; set; } = true; public DefaultBoolean Visible { get; set; } }

    public partial class OptionsColumnFilter
    {
        public bool AllowAutoFilter { get; set; } = true;
        public bool AllowFilter { get; set; } = true;
        public bool AllowFind { get; set; } = true;
        public FilterPopupMode FilterPopupMode { get; set; }
        public bool ImmediateUpdateAutoFilter { get; set; } = true;
        public DefaultBoolean AllowFilterModeChanging { get; set; }
    }

    public partial class GridColumnCollection
    {
        public void AddRange(GridColumn[] columns) { foreach (var c in columns) Add(c); }
        public void Remove(GridColumn column) => list.Remove(column);
    }
}

namespace DevExpress.XtraGrid.Views.Base
{
    public abstract partial class BaseView
    {
        ColumnView Columned => this as ColumnView;
        /// <summary>
        /// Empty in this stub; the DevExpress view locks its data updates until EndDataUpdate,
        /// whereas here only EndDataUpdate acts, by refreshing the grid.
        /// </summary>
        public void BeginDataUpdate() { }
        public void EndDataUpdate() => GridControl?.Refresh();
        public object GetRow(int rowHandle) => Columned?.GetRow(rowHandle);
        public int RowCount => Columned?.RowCount ?? 0;
        public bool IsFocusedView => GridControl?.FocusedView == this;
        public ViewOptionsBehavior OptionsBehavior { get; } = new ViewOptionsBehavior();
        public event KeyEventHandler KeyUp;
        internal void RaiseBaseKeyUp(KeyEventArgs e) => KeyUp?.Invoke(this, e);
    }

    public class ViewOptionsBehavior { public bool Editable { get; set; } = true; public bool ReadOnly { get; set; } }

    /// <summary>The rows of a view as its data controller gives them.</summary>
    public class BaseGridController : DevExpress.Data.DataController
    {
        readonly ColumnView view;
        internal BaseGridController(ColumnView view) { this.view = view; }
        /// <summary>
        /// Fixed to false in this stub, whatever the data source.
        /// </summary>
        public bool IsServerMode => false;
        public IList GetAllFilteredAndSortedRows() => Enumerable.Range(0, view.RowCount).Select(view.GetRow).ToList();
        /// <summary>The column's distinct values (at most maxCount, all when it is negative); completed, when given, gets them too.</summary>
        public override object[] GetUniqueColumnValues(string fieldName, int maxCount, bool includeFilteredOut, bool roundDataTime, DevExpress.Data.OperationCompleted completed)
        {
            // includeFilteredOut and roundDataTime are ignored in this stub, unlike DevExpress,
            // which honours them; every row of the view is read and duplicates are dropped by
            // Equals.
            var values = Enumerable.Range(0, view.RowCount).Select(i => view.GetRowCellValue(i, fieldName)).Distinct().Take(maxCount < 0 ? int.MaxValue : maxCount).ToArray();
            completed?.Invoke(values);
            return values;
        }
        public object[] GetUniqueColumnValues(GridColumn column, int maxCount, bool includeFilteredOut, bool roundDataTime) => GetUniqueColumnValues(column.FieldName, maxCount, includeFilteredOut, roundDataTime, null);
    }

    public partial class ColumnView
    {
        /// <summary>
        /// A new controller on each read in this stub, unlike DevExpress, where a view keeps one
        /// data controller.
        /// </summary>
        public BaseGridController DataController => new BaseGridController(this);
        public DevExpress.XtraGrid.StyleFormatConditionCollection FormatConditions { get; } = new DevExpress.XtraGrid.StyleFormatConditionCollection();
        public List<GridColumn> VisibleColumns => Columns.Where(c => c.Visible).OrderBy(c => c.VisibleIndex).ToList();
        public List<GridColumn> GroupedColumns => Columns.Where(c => c.GroupIndex >= 0).OrderBy(c => c.GroupIndex).ToList();
        /// <summary>
        /// Always null in this stub; DevExpress returns the cell editor while a cell is being
        /// edited.
        /// </summary>
        public DevExpress.XtraEditors.BaseEdit ActiveEditor => null;
        public ViewFilter ActiveFilter => new ViewFilter(this);
        /// <summary>
        /// Always false in this stub; DevExpress reports true once the focused row's values have
        /// been changed and not yet posted.
        /// </summary>
        public bool FocusedRowModified => false;
        public object Images { get; set; }
        public void ApplyFindFilter(string text) => FindFilterText = text;

        public event EventHandler ColumnFilterChanged;

        /// <summary>The source's rows that fit the active filter and hold the find text in a visible column;
        /// the source itself when neither is set.</summary>
        internal object FilterRows(object source)
        {
            var criteria = ActiveFilterEnabled && !string.IsNullOrEmpty(ActiveFilterString) ? DevExpress.Data.Filtering.CriteriaOperator.Parse(ActiveFilterString) : null;
            var find = FindFilterText ?? "";
            // An instant feedback source is read anew into a list of its own whenever it is refreshed.
            if (source == null || (ReferenceEquals(criteria, null) && find == "" && !(source is DevExpress.Xpo.XPInstantFeedbackSource))) return source;
            var list = ListBindingHelper.GetList(source) as IEnumerable;
            if (list == null) return source;
            var evaluator = new DevExpress.Data.Filtering.CriteriaEvaluator();
            var columns = VisibleColumns;
            bool Fits(object row)
            {
                try { if (!evaluator.Fit(row, criteria)) return false; }
                catch (DevExpress.Data.Filtering.Exceptions.InvalidPropertyPathException) { return false; }
                return find == "" || columns.Any(c => (Convert.ToString(GetValueOf(row, c.FieldName)) ?? "").IndexOf(find, StringComparison.CurrentCultureIgnoreCase) >= 0);
            }
            return new FilteredRows(ListBindingHelper.GetListItemProperties(source), list.Cast<object>().Where(Fits));
        }

        static object GetValueOf(object row, string field)
        {
            try { return DevExpress.Data.Filtering.CriteriaEvaluator.GetValue(row, field); }
            catch (DevExpress.Data.Filtering.Exceptions.InvalidPropertyPathException) { return null; }
        }
        public bool IsFirstRow => FocusedRowHandle == 0;
        public bool IsLastRow => FocusedRowHandle == RowCount - 1;
        public void MoveLastVisible() => MoveLast();
        public void MoveNext() { if (FocusedRowHandle < RowCount - 1) FocusedRowHandle++; }
        public void MovePrev() { if (FocusedRowHandle > 0) FocusedRowHandle--; }
        /// <summary>
        /// Always null in this stub, which shows no detail views; DevExpress returns an expanded
        /// row's detail view.
        /// </summary>
        public BaseView GetDetailView(int rowHandle, int relationIndex) => null;
        public void LayoutChanged() => GridControl?.Refresh();
        /// <summary>
        /// Always true in this stub, with no editor value checked, unlike DevExpress.
        /// </summary>
        public bool ValidateEditor() => true;
        public bool Focus() => GridControl?.Focus() ?? false;
        public string GetFocusedDisplayText() => Convert.ToString(FocusedColumn == null ? GetFocusedRow() : GetFocusedRowCellValue(FocusedColumn));
        public DataRow GetDataRow(int rowHandle) => (GetRow(rowHandle) as DataRowView)?.Row;
        public void DeleteSelectedRows() { foreach (var r in GetSelectedRows().OrderByDescending(r => r)) DeleteRow(r); }
        /// <summary>Takes over the other view's columns (their fields and captions).</summary>
        public virtual void Assign(BaseView view, bool copyEvents)
        {
            // copyEvents is ignored and only the column list is copied in this stub; DevExpress's
            // Assign copies the view's settings as well.
            if (!(view is ColumnView source) || source == this) return;
            Columns.Clear();
            foreach (var c in source.Columns) Columns.AddField(c.FieldName).Caption = c.Caption;
        }
    }

    /// <summary>The rows a filter lets through, with the source's properties for the grid's columns.</summary>
    internal class FilteredRows : List<object>, ITypedList
    {
        readonly PropertyDescriptorCollection properties;
        public FilteredRows(PropertyDescriptorCollection properties, IEnumerable<object> rows) : base(rows) { this.properties = properties; }
        public PropertyDescriptorCollection GetItemProperties(PropertyDescriptor[] listAccessors) => properties;
        public string GetListName(PropertyDescriptor[] listAccessors) => "";
    }

    /// <summary>The view's active filter: its columns' filters.</summary>
    public partial class ViewFilter
    {
        readonly ColumnView view;
        internal ViewFilter(ColumnView view) { this.view = view; }
        /// <summary>The filtered columns (the filter that stands on no column is NonColumnFilter).</summary>
        public int Count => view.Columns.Count(c => c.FilterInfo.FilterString != "");
        public void Clear() => view.ClearColumnsFilter();
        public string NonColumnFilter { get => view.ActiveFilterString; set => view.ActiveFilterString = value ?? ""; }
    }
}

namespace DevExpress.XtraGrid.Views.Grid
{
    public partial class GridView
    {
        public int DetailHeight { get; set; } = 350;
        public int FixedLineWidth { get; set; } = 2;
        public GridOptionsClipboard OptionsClipboard { get; } = new GridOptionsClipboard();
        /// <summary>The row and column at a point of the grid.</summary>
        public GridHitInfo CalcHitInfo(Point point)
        {
            var hit = GridControl?.Grid.HitTest(point.X, point.Y);
            var info = new GridHitInfo();
            if (hit != null && hit.RowIndex >= 0) info.RowHandle = hit.RowIndex;
            if (hit != null && hit.ColumnIndex >= 0) info.Column = Columns.ColumnByName(GridControl.Grid.Columns[hit.ColumnIndex].Name);
            if (hit != null) info.InColumn = hit.Type == DataGridViewHitTestType.ColumnHeader;
            return info;
        }
        /// <summary>
        /// Every visible column of each selected row counts as selected in this stub, whereas
        /// DevExpress in cell-selection mode returns only the cells actually selected.
        /// </summary>
        public GridCell[] GetSelectedCells() => GetSelectedRows().SelectMany(r => VisibleColumns.Select(c => new GridCell(r, c))).ToArray();
        /// <summary>
        /// Always null in this stub; DevExpress returns the value a group row stands for.
        /// </summary>
        public object GetGroupRowValue(int rowHandle) => null;
    }

    public class GridCell { public GridCell(int rowHandle, GridColumn column) { RowHandle = rowHandle; Column = column; } public int RowHandle { get; } public GridColumn Column { get; } }
    public class GridOptionsClipboard { public DefaultBoolean CopyColumnHeaders { get; set; } public DefaultBoolean AllowCopy { get; set; } }

    public partial class GridOptionsView { public int BestFitMaxRowCount { get; set; } = -1; public DevExpress.XtraEditors.WaitAnimationOptions WaitAnimationOptions { get; set; } }
    public partial class GridOptionsBehavior { public DevExpress.XtraEditors.ExpressionEditorMode UnboundColumnExpressionEditorMode { get; set; } }
    public partial class GridOptionsDetail { public bool AllowExpandEmptyDetails { get; set; } }
    public partial class GridOptionsEditForm { public DefaultBoolean ShowOnEnterKey { get; set; } }
    public partial class GridOptionsFilter { public DefaultBoolean AllowAutoFilterConditionChange { get; set; } public bool FilterEditorUseMenuForOperandsAndOperators { get; set; } public bool ShowAllTableValuesInCheckedFilterPopup { get; set; } }
    public partial class GridOptionsFind { public string FindFilterColumns { get; set; } = "*"; }
    public partial class GridOptionsMenu { public DefaultBoolean ShowAddNewSummaryItem { get; set; } public bool ShowConditionalFormattingItem { get; set; } }
    public partial class GridOptionsPrint { public bool PrintSelectedRowsOnly { get; set; } }
}

namespace DevExpress.XtraGrid.Views.Base
{
    public partial class OptionsLayoutColumns
    {
        public bool StoreAllOptions { get; set; }
        public bool StoreAppearance { get; set; }
        public bool StoreLayout { get; set; } = true;
    }

    public partial class OptionsLayoutGrid
    {
        public bool StoreAllOptions { get; set; }
        public bool StoreFormatRules { get; set; }
        public bool StoreAppearance { get; set; }
        public bool StoreDataSettings { get; set; } = true;
        public bool StoreVisualOptions { get; set; } = true;
        /// <summary>Back to the default: the columns' layout is kept, the appearance (format conditions) not.</summary>
        public override void Reset() { base.Reset(); Columns.StoreLayout = true; StoreAppearance = false; }
    }
}
