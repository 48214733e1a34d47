// Stand-in for DevExpress.XtraGrid (DevExpress's data grid): the view events the screens hook, raised
// from the Windows Forms grid under them (focus, selection, clicks, keys, cell edits, row count), and
// their event arguments; the remaining view options are kept for the screens to read.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Base;
using DevExpress.XtraGrid.Views.Grid;

namespace DevExpress.XtraGrid
{
    public enum FormatConditionEnum { None, Equal, NotEqual, Between, NotBetween, Less, Greater, GreaterOrEqual, LessOrEqual, Expression }
    public enum ColumnSortMode { Default, Value, DisplayText, Custom }
    public enum ColumnFilterMode { Value, DisplayText }

    public partial class GridControl
    {
        bool hooked;
        public List<BaseView> ViewCollection { get; } = new List<BaseView>();
        public DevExpress.XtraEditors.Repository.RepositoryItemCollection RepositoryItems { get; } = new DevExpress.XtraEditors.Repository.RepositoryItemCollection();
        public BaseView FocusedView => MainView;
        public bool UseEmbeddedNavigator { get => navigatorStrip != null; set => ShowNavigator(value); }
        public string DataMember { get; set; } = "";
        public object MenuManager { get; set; }
        public LevelTree LevelTree { get; } = new LevelTree();
        public void BeginUpdate() => SuspendLayout();
        public void EndUpdate() { ResumeLayout(); Refresh(); }
        /// <summary>
        /// An empty body in this stub, unlike DevExpress's GridControl, which starts an
        /// initialization phase here; only EndInit acts, and it just rebinds the grid.
        /// </summary>
        public void BeginInit() { }
        public void EndInit() => Refresh();
        /// <summary>Shows the source's rows again; a RealTimeSource takes a new snapshot (the real one passes its source's changes on).</summary>
        public void RefreshDataSource() { if (dataSource is DevExpress.Data.RealTimeSource realTime) realTime.Reload(); else Refresh(); }
        public event KeyEventHandler ProcessGridKey;

        /// <summary>Passes the Windows Forms grid's events on to the main view as the view's own events.</summary>
        protected override void OnHandleCreated(EventArgs e)
        {
            base.OnHandleCreated(e);
            if (hooked) return;
            hooked = true;
            Grid.CurrentCellChanged += (s, a) => (MainView as ColumnView)?.RaiseFocusedRowChanged();
            Grid.SelectionChanged += (s, a) => (MainView as ColumnView)?.RaiseSelectionChanged();
            Grid.CellDoubleClick += (s, a) => (MainView as ColumnView)?.RaiseDoubleClick();
            Grid.CellClick += (s, a) => (MainView as ColumnView)?.RaiseClick();
            Grid.KeyDown += (s, a) => { ProcessGridKey?.Invoke(this, a); OnKeyDown(a); (MainView as ColumnView)?.RaiseKeyDown(a); };
            Grid.KeyUp += (s, a) => { OnKeyUp(a); (MainView as ColumnView)?.RaiseKeyUp(a); MainView?.RaiseBaseKeyUp(a); };
            Grid.CellValueChanged += (s, a) => (MainView as ColumnView)?.RaiseCellValueChanged(a.RowIndex, a.ColumnIndex);
            Grid.RowsAdded += (s, a) => (MainView as ColumnView)?.RaiseRowCountChanged();
            Grid.RowsRemoved += (s, a) => (MainView as ColumnView)?.RaiseRowCountChanged();
            Grid.DataBindingComplete += (s, a) => (MainView as ColumnView)?.RaiseDataSourceChanged();
            Grid.MouseUp += (s, a) => { if (a.Button == MouseButtons.Right) (MainView as GridView)?.RaisePopupMenuShowing(a.Location); };
            Grid.Scroll += (s, a) => (MainView as ColumnView)?.RaiseTopRowChanged();
            Grid.CellFormatting += (s, a) => (MainView as ColumnView)?.FormatCell(Grid.Columns[a.ColumnIndex], a);
            // A click on a check box ticks it in the row at once (Mono's grid keeps the tick in the cell's editor until the cell is left).
            Grid.CellContentClick += (s, a) => { if (a.RowIndex >= 0 && Grid.Columns[a.ColumnIndex] is DataGridViewCheckBoxColumn) Grid.EndEdit(); };
            Grid.CellPainting += (s, a) => PaintText(a);
            // A cell whose column edits with a combo box offers the box's items as the user types in it.
            Grid.EditingControlShowing += (s, a) =>
            {
                // The grid hands the same box to each cell: one of another column gets no suggestions.
                if (!(a.Control is TextBox box)) return;
                box.AutoCompleteMode = AutoCompleteMode.None;
                if (!((MainView as ColumnView)?.GridColumnOf(Grid.CurrentCell.OwningColumn)?.ColumnEdit is DevExpress.XtraEditors.Repository.RepositoryItemComboBox combo)) return;
                box.AutoCompleteCustomSource = new AutoCompleteStringCollection();
                box.AutoCompleteCustomSource.AddRange(combo.Items.Cast<object>().Select(Convert.ToString).ToArray());
                box.AutoCompleteSource = AutoCompleteSource.CustomSource;
                box.AutoCompleteMode = AutoCompleteMode.Suggest;
            };
        }

        /// <summary>A text cell shows its text as it is ("Haas & Söhne"); Mono's grid draws "&" as a mnemonic prefix.</summary>
        void PaintText(DataGridViewCellPaintingEventArgs e)
        {
            if (e.RowIndex < 0 || e.ColumnIndex < 0 || !(e.FormattedValue is string text) || !text.Contains("&") || !(Grid.Columns[e.ColumnIndex] is DataGridViewTextBoxColumn)) return;
            e.Paint(e.ClipBounds, e.PaintParts & ~DataGridViewPaintParts.ContentForeground);
            var alignment = e.CellStyle.Alignment.ToString();
            var flags = TextFormatFlags.NoPrefix | TextFormatFlags.EndEllipsis | TextFormatFlags.VerticalCenter | TextFormatFlags.TextBoxControl
                | (alignment.EndsWith("Right") ? TextFormatFlags.Right : alignment.EndsWith("Center") ? TextFormatFlags.HorizontalCenter : TextFormatFlags.Left);
            var selected = (e.State & DataGridViewElementStates.Selected) != 0;
            var bounds = new Rectangle(e.CellBounds.X, e.CellBounds.Y, e.CellBounds.Width - 2, e.CellBounds.Height - 2);
            TextRenderer.DrawText(e.Graphics, text, e.CellStyle.Font, bounds, selected ? e.CellStyle.SelectionForeColor : e.CellStyle.ForeColor, flags);
            e.Handled = true;
        }
    }

    public class LevelTree { public GridLevelNodeCollection Nodes { get; } = new GridLevelNodeCollection(); }

    /// <summary>A summary of a column: count, sum … of the rows.</summary>
    public class GridSummaryItem
    {
        public GridSummaryItem() { }
        public GridSummaryItem(DevExpress.Data.SummaryItemType type, string fieldName, string format) { SummaryType = type; FieldName = fieldName; DisplayFormat = format; }
        public DevExpress.Data.SummaryItemType SummaryType { get; set; }
        public string FieldName { get; set; } = "";
        public string DisplayFormat { get; set; } = "";
        public object Tag { get; set; }
    }

    public class GridGroupSummaryItem : GridSummaryItem
    {
        public GridGroupSummaryItem() { }
        public GridGroupSummaryItem(DevExpress.Data.SummaryItemType type, string fieldName, GridColumn showInColumn, string format) : base(type, fieldName, format) { ShowInGroupColumnFooter = showInColumn; }
        public GridColumn ShowInGroupColumnFooter { get; set; }
    }

    public partial class StyleFormatConditionCollection : List<StyleFormatCondition>
    {
        public void BeginUpdate() { }
        public void EndUpdate() { }
        public void AddRange(StyleFormatCondition[] conditions) => base.AddRange(conditions);
    }

    /// <summary>An older-style format condition: an appearance for cells that meet the condition.</summary>
    public partial class StyleFormatCondition
    {
        public StyleFormatCondition() { }
        public StyleFormatCondition(FormatConditionEnum condition) { Condition = condition; }
        public StyleFormatCondition(FormatConditionEnum condition, GridColumn column, object tag, object value1) { Condition = condition; Column = column; Tag = tag; Value1 = value1; }
        public FormatConditionEnum Condition { get; set; }
        public GridColumn Column { get; set; }
        public object Tag { get; set; }
        public object Value1 { get; set; }
        public object Value2 { get; set; }
        public string Expression { get; set; } = "";
        public bool ApplyToRow { get; set; }
        public AppearanceObject Appearance { get; } = new AppearanceObject();

        /// <summary>Whether the view's row meets the condition: its expression, or its column's value against Value1 (and Value2).</summary>
        internal bool Fits(ColumnView view, int rowHandle)
        {
            try
            {
                if (Condition == FormatConditionEnum.Expression)
                    return !string.IsNullOrEmpty(Expression) && DevExpress.Data.Filtering.CriteriaOperator.Parse(Expression).Fit(view.GetRow(rowHandle));
                var value = Column == null ? null : view.GetRowCellValue(rowHandle, Column.FieldName);
                if (value == null || Condition == FormatConditionEnum.None) return false;
                int Compare(object other) => System.Collections.Comparer.Default.Compare(value, Convert.ChangeType(other, value.GetType()));
                switch (Condition)
                {
                    case FormatConditionEnum.Equal: return Compare(Value1) == 0;
                    case FormatConditionEnum.NotEqual: return Compare(Value1) != 0;
                    case FormatConditionEnum.Less: return Compare(Value1) < 0;
                    case FormatConditionEnum.Greater: return Compare(Value1) > 0;
                    case FormatConditionEnum.LessOrEqual: return Compare(Value1) <= 0;
                    case FormatConditionEnum.GreaterOrEqual: return Compare(Value1) >= 0;
                    case FormatConditionEnum.Between: return Compare(Value1) >= 0 && Compare(Value2) <= 0;
                    default: return Compare(Value1) < 0 || Compare(Value2) > 0;
                }
            }
            catch (Exception) { return false; }
        }
    }
}

namespace DevExpress.XtraGrid.Columns
{
    public enum FilterPopupMode { Default, List, CheckedList, DateSmart, Excel }
    public enum FixedStyle { None, Left, Right }

    public partial class GridColumn
    {
        public object Tag { get; set; }
        public DevExpress.XtraEditors.Repository.RepositoryItem ColumnEdit { get; set; }
        public DevExpress.Data.UnboundColumnType UnboundType { get; set; }
        public string UnboundExpression { get; set; } = "";
        public DevExpress.Data.ColumnSortOrder SortOrder { get; set; }
        public int SortIndex { get; set; } = -1;
        public int GroupIndex { get; set; } = -1;
        public FixedStyle Fixed { get; set; }
        public ColumnSortMode SortMode { get; set; }
        public ColumnFilterMode FilterMode { get; set; }
        public FormatInfo DisplayFormat { get; } = new FormatInfo();
        public AppearanceObject AppearanceCell { get; } = new AppearanceObject();
        public AppearanceObject AppearanceHeader { get; } = new AppearanceObject();
        public string CustomizationCaption { get; set; } = "";
        public string ToolTip { get; set; }
        public int MinWidth { get; set; }
        public int MaxWidth { get; set; }
        public int AbsoluteIndex { get; set; }
        public GridColumnSummaryItemCollection Summary { get; } = new GridColumnSummaryItemCollection();
        public DevExpress.XtraGrid.Views.Base.ColumnView View { get; internal set; }
        /// <summary>
        /// Does nothing in this stub, unlike DevExpress, where it resizes the column to fit its
        /// contents; the view's BestFitColumns resizes the Windows Forms grid's columns instead.
        /// </summary>
        public void BestFit() { }
    }

    public class GridColumnSummaryItemCollection : List<GridColumnSummaryItem>
    {
        public void AddRange(GridColumnSummaryItem[] items) => base.AddRange(items);
    }

    public class GridColumnSummaryItem : GridSummaryItem
    {
        public GridColumnSummaryItem() { }
        public GridColumnSummaryItem(DevExpress.Data.SummaryItemType type, string fieldName, string format) : base(type, fieldName, format) { }
    }

    public partial class OptionsColumn
    {
        public bool ReadOnly { get; set; }
        public bool AllowFocus { get; set; } = true;
        public DefaultBoolean AllowSort { get; set; }
        public DefaultBoolean AllowGroup { get; set; }
        public bool AllowMove { get; set; } = true;
        public bool AllowSize { get; set; } = true;
        public bool FixedWidth { get; set; }
        public bool ShowCaption { get; set; } = true;
    }

    /// <summary>A sort of the view by a column.</summary>
    public class GridColumnSortInfo
    {
        public GridColumnSortInfo(GridColumn column, DevExpress.Data.ColumnSortOrder sortOrder) { Column = column; SortOrder = sortOrder; }
        public GridColumn Column { get; }
        public DevExpress.Data.ColumnSortOrder SortOrder { get; }
    }

    public class GridColumnSortInfoCollection : List<GridColumnSortInfo>
    {
        public void ClearAndAddRange(GridColumnSortInfo[] sortInfos) { Clear(); AddRange(sortInfos); }
        public GridColumnSortInfo Add(GridColumn column, DevExpress.Data.ColumnSortOrder sortOrder) { var i = new GridColumnSortInfo(column, sortOrder); Add(i); return i; }
        /// <summary>
        /// groupCount is ignored in this stub, unlike DevExpress, where the first groupCount
        /// entries group the view; here the sort list is only stored, and neither it nor GroupCount
        /// changes the rows shown.
        /// </summary>
        public void ClearAndAddRange(GridColumnSortInfo[] sortInfos, int groupCount) => ClearAndAddRange(sortInfos);
        public void AddRange(GridColumnSortInfo[] sortInfos) => base.AddRange(sortInfos);
        public int GroupCount { get; set; }
        public DevExpress.XtraGrid.Views.Base.ColumnView View { get; internal set; }
    }
}

namespace DevExpress.XtraGrid.Views.Base
{
    public partial class ColumnView
    {
        bool filterEnabled = true;
        public bool ActiveFilterEnabled { get => filterEnabled; set { if (filterEnabled == value) return; filterEnabled = value; GridControl?.Refresh(); } }
        string findText = "";
        /// <summary>The find panel's text: only rows holding it in a visible column are shown.</summary>
        public string FindFilterText { get => findText; set { var v = value ?? ""; if (v == findText) return; findText = v; GridControl?.Refresh(); ColumnFilterChanged?.Invoke(this, EventArgs.Empty); } }
        public GridColumn FocusedColumn { get; set; }
        public int DataRowCount => RowCount;
        public object DataSource => GridControl?.DataSource;
        public GridColumnSortInfoCollection SortInfo { get; } = new GridColumnSortInfoCollection();
        public object Tag { get; set; }
        public bool IsFocusedView => true;
        public object GetFocusedRow() => GetRow(FocusedRowHandle);
        public object GetFocusedRowCellValue(string fieldName) => GetRowCellValue(FocusedRowHandle, fieldName);
        public object GetFocusedRowCellValue(GridColumn column) => GetRowCellValue(FocusedRowHandle, column);
        /// <summary>
        /// Returns the handle itself, an index into the filtered rows the grid shows. DevExpress
        /// instead maps a handle to the row's index in the data source, and that index differs once
        /// rows are sorted, filtered or grouped; GetRowHandle below is the same identity.
        /// </summary>
        public int GetDataSourceRowIndex(int rowHandle) => rowHandle;
        public int GetFocusedDataSourceRowIndex() => FocusedRowHandle;
        public int GetRowHandle(int dataSourceIndex) => dataSourceIndex;
        /// <summary>
        /// Always false in this stub, which has no group rows, unlike DevExpress, where group rows
        /// have negative handles and return true.
        /// </summary>
        public bool IsGroupRow(int rowHandle) => false;
        public bool IsValidRowHandle(int rowHandle) => rowHandle >= 0 && rowHandle < RowCount;
        public void SetRowCellValue(int rowHandle, string fieldName, object value)
        {
            var row = GetRow(rowHandle);
            var p = row == null ? null : TypeDescriptor.GetProperties(row).Find(fieldName, true);
            if (p == null) return;
            p.SetValue(row, value);
            CellValueChanged?.Invoke(this, new CellValueChangedEventArgs(rowHandle, Columns.ColumnByFieldName(fieldName), value));
        }
        public void SetRowCellValue(int rowHandle, GridColumn column, object value) => SetRowCellValue(rowHandle, column.FieldName, value);
        public void SetFocusedRowCellValue(string fieldName, object value) => SetRowCellValue(FocusedRowHandle, fieldName, value);
        public void RefreshData() => GridControl?.Refresh();
        /// <summary>
        /// Rebinds the whole grid in this stub, rather than redrawing the one row as DevExpress
        /// does.
        /// </summary>
        public void RefreshRow(int rowHandle) => GridControl?.Refresh();
        public void ClearColumnsFilter() { ActiveFilterString = ""; foreach (var c in Columns) c.FilterInfo = new ColumnFilterInfo(""); ColumnFilterChanged?.Invoke(this, EventArgs.Empty); }
        public void ClearSorting() { SortInfo.Clear(); foreach (var c in Columns) c.SortOrder = DevExpress.Data.ColumnSortOrder.None; EndSorting?.Invoke(this, EventArgs.Empty); }
        public void ClearGrouping() { foreach (var c in Columns) c.GroupIndex = -1; }
        public void ClearSelection() => GridControl?.Grid.ClearSelection();
        public void SelectRow(int rowHandle) { if (GridControl != null && IsValidRowHandle(rowHandle)) GridControl.Grid.Rows[rowHandle].Selected = true; }
        public void SelectAll() => GridControl?.Grid.SelectAll();
        public void MoveFirst() => FocusedRowHandle = 0;
        public void MoveLast() => FocusedRowHandle = RowCount - 1;
        public void BeginUpdate() { }
        public void EndUpdate() => GridControl?.Refresh();
        public void BeginDataUpdate() { }
        public void EndDataUpdate() => GridControl?.Refresh();
        public void BeginSort() { }
        public void EndSort() => EndSorting?.Invoke(this, EventArgs.Empty);
        /// <summary>
        /// Raises ShowingEditor, ignores its Cancel and opens no editor in this stub, unlike
        /// DevExpress, which opens the focused cell's in-place editor unless a handler cancels.
        /// </summary>
        public void ShowEditor() => ShowingEditor?.Invoke(this, new CancelEventArgs());
        /// <summary>
        /// HideEditor and CloseEditor do nothing in this stub, unlike DevExpress, where they close
        /// the active in-place editor (CloseEditor posting its value first).
        /// </summary>
        public void HideEditor() { }
        public void CloseEditor() { }
        /// <summary>
        /// Posts nothing and always reports success in this stub, unlike DevExpress, which saves
        /// the active editor's value to the cell and returns false when that fails validation.
        /// </summary>
        public bool PostEditor() => true;
        /// <summary>
        /// Always true in this stub, with no ValidateRow raised, unlike DevExpress, which validates
        /// the focused row and saves it to the data source.
        /// </summary>
        public bool UpdateCurrentRow() => true;
        /// <summary>A new row from the bound list (IBindingList.AddNew), focused, then InitNewRow for it.</summary>
        public void AddNewRow()
        {
            if (GridControl?.Grid.DataSource is IBindingList list && list.AllowNew) list.AddNew();
            FocusedRowHandle = RowCount - 1;
            InitNewRow?.Invoke(this, new DevExpress.XtraGrid.Views.Grid.InitNewRowEventArgs(FocusedRowHandle));
        }
        public void SaveLayoutToXml(string file, OptionsLayoutBase options = null) { using (var s = System.IO.File.Create(file)) SaveLayoutToStream(s, options); }
        public void RestoreLayoutFromXml(string file, OptionsLayoutBase options = null) { if (System.IO.File.Exists(file)) using (var s = System.IO.File.OpenRead(file)) RestoreLayoutFromStream(s, options); }
        /// <summary>
        /// Both registry methods do nothing in this stub, unlike DevExpress, which writes or reads
        /// the layout under that registry path; only the XML file and stream methods keep a layout.
        /// </summary>
        public void SaveLayoutToRegistry(string path) { }
        public void RestoreLayoutFromRegistry(string path) { }
        /// <summary>
        /// Does nothing in this stub, unlike DevExpress, which opens the filter editor dialog.
        /// </summary>
        public void ShowFilterEditor(GridColumn column) { }
        public void ShowCustomization() => ShowCustomizationForm?.Invoke(this, EventArgs.Empty);
        public void HideCustomization() { }

        /// <summary>
        /// PrevFocusedRowHandle is always -1 here, unlike DevExpress, which passes the handle that
        /// was focused before. FocusedColumnChanged fires on each current-cell change with a null
        /// previous column and the stored FocusedColumn, which the Windows Forms grid never
        /// updates.
        /// </summary>
        internal void RaiseFocusedRowChanged() { FocusedRowChanged?.Invoke(this, new FocusedRowChangedEventArgs(-1, FocusedRowHandle)); FocusedColumnChanged?.Invoke(this, new FocusedColumnChangedEventArgs(null, FocusedColumn)); }
        internal void RaiseSelectionChanged() => SelectionChanged?.Invoke(this, new DevExpress.Data.SelectionChangedEventArgs());
        internal void RaiseDoubleClick() => DoubleClick?.Invoke(this, EventArgs.Empty);
        internal void RaiseClick() => Click?.Invoke(this, EventArgs.Empty);
        internal void RaiseKeyDown(KeyEventArgs e) => KeyDown?.Invoke(this, e);
        internal void RaiseKeyUp(KeyEventArgs e) { }
        /// <summary>
        /// The event's Column is null in this stub, unlike DevExpress, which passes the edited
        /// column; the value is read back from the row by the grid column's field name.
        /// </summary>
        internal void RaiseCellValueChanged(int row, int column) => CellValueChanged?.Invoke(this, new CellValueChangedEventArgs(row, null, GetRowCellValue(row, GridControl.Grid.Columns[column].DataPropertyName)));
        internal void RaiseRowCountChanged() => RowCountChanged?.Invoke(this, EventArgs.Empty);
        internal void RaiseDataSourceChanged() => DataSourceChanged?.Invoke(this, EventArgs.Empty);
        internal void RaiseTopRowChanged() => TopRowChanged?.Invoke(this, EventArgs.Empty);

        /// <summary>The view's column that a column of the Windows Forms grid shows (by its name, else, for a column without one, by its field).</summary>
        internal GridColumn GridColumnOf(DataGridViewColumn gridColumn) =>
            (gridColumn.Name != "" ? Columns.ColumnByName(gridColumn.Name) : null) ?? Columns.ColumnByFieldName(gridColumn.DataPropertyName);

        /// <summary>A cell takes the colours of the format conditions it meets; an unbound column's cell gets its value from its expression, else from CustomUnboundColumnData.</summary>
        internal void FormatCell(DataGridViewColumn gridColumn, DataGridViewCellFormattingEventArgs e)
        {
            if (e.RowIndex < 0) return;
            var column = GridColumnOf(gridColumn);
            // The format conditions colour the rows they fit, or only their column's cells.
            foreach (var f in FormatConditions.Where(f => (f.ApplyToRow || (f.Column != null && f.Column == column)) && f.Fits(this, e.RowIndex)))
            {
                if (!f.Appearance.BackColor.IsEmpty) e.CellStyle.BackColor = f.Appearance.BackColor;
                if (!f.Appearance.ForeColor.IsEmpty) e.CellStyle.ForeColor = f.Appearance.ForeColor;
            }
            if (column == null || column.UnboundType == DevExpress.Data.UnboundColumnType.Bound) return;
            e.Value = UnboundValue(column, new UnboundRow(this, e.RowIndex));
        }

        /// <summary>
        /// An unbound column's value in a row: its expression computed from the row's fields and the view's
        /// other unbound columns (named by their field names), else what CustomUnboundColumnData gives.
        /// </summary>
        object UnboundValue(GridColumn column, UnboundRow row)
        {
            if (!string.IsNullOrEmpty(column.UnboundExpression))
                return new DevExpress.Data.Filtering.CriteriaEvaluator().Evaluate(row, DevExpress.Data.Filtering.CriteriaOperator.Parse(column.UnboundExpression));
            if (CustomUnboundColumnData == null) return null;
            var args = new CustomColumnDataEventArgs(column, row.Handle, GetRow(row.Handle), true);
            CustomUnboundColumnData(this, args);
            return args.Value;
        }

        /// <summary>A row's fields by name as an expression reads them: the row's own, and the unbound columns' (each computed once).</summary>
        class UnboundRow : System.Collections.Hashtable
        {
            readonly ColumnView view;
            readonly HashSet<string> computing = new HashSet<string>();
            public UnboundRow(ColumnView view, int handle) { this.view = view; Handle = handle; }
            public int Handle { get; }
            public override bool Contains(object key) => true;
            public override object this[object key]
            {
                get
                {
                    var name = (string)key;
                    if (ContainsKey(name)) return base[name];
                    var column = view.Columns.ColumnByFieldName(name);
                    object value;
                    if (column == null || column.UnboundType == DevExpress.Data.UnboundColumnType.Bound)
                        value = DevExpress.Data.Filtering.CriteriaEvaluator.GetValue(view.GetRow(Handle), name);
                    else if (!computing.Add(name))
                        return null;
                    else
                        value = view.UnboundValue(column, this);
                    base[name] = value;
                    return value;
                }
                set => base[key] = value;
            }
        }

        public event FocusedRowChangedEventHandler FocusedRowChanged;
        public event FocusedColumnChangedEventHandler FocusedColumnChanged;
        public event DevExpress.Data.SelectionChangedEventHandler SelectionChanged;
        public event EventHandler DoubleClick;
        public event EventHandler Click;
        public event KeyEventHandler KeyDown;
        public event KeyPressEventHandler KeyPress;
        public event CellValueChangedEventHandler CellValueChanged;
        public event CellValueChangedEventHandler CellValueChanging;
        public event EventHandler RowCountChanged;
        public event EventHandler DataSourceChanged;
        public event EventHandler TopRowChanged;
        public event EventHandler EndSorting;
        public event EventHandler StartSorting;
        public event EventHandler ShowCustomizationForm;
        public event EventHandler HideCustomizationForm;
        public event CancelEventHandler ShowingEditor;
        public event EventHandler ShownEditor;
        public event EventHandler HiddenEditor;
        public event ValidateRowEventHandler ValidateRow;
        public event InvalidRowExceptionEventHandler InvalidRowException;
        public event DevExpress.XtraGrid.Views.Grid.InitNewRowEventHandler InitNewRow;
        public event CustomColumnDataEventHandler CustomUnboundColumnData;
        public event RowCellCustomDrawEventHandler CustomDrawCell;
        public event RowFilterEventHandler CustomRowFilter;
        public event CustomColumnDisplayTextEventHandler CustomColumnDisplayText;
    }

    public class FocusedRowChangedEventArgs : EventArgs
    {
        public FocusedRowChangedEventArgs(int prevFocusedRowHandle, int focusedRowHandle) { PrevFocusedRowHandle = prevFocusedRowHandle; FocusedRowHandle = focusedRowHandle; }
        public int PrevFocusedRowHandle { get; }
        public int FocusedRowHandle { get; }
    }
    public delegate void FocusedRowChangedEventHandler(object sender, FocusedRowChangedEventArgs e);

    public class FocusedColumnChangedEventArgs : EventArgs
    {
        public FocusedColumnChangedEventArgs(GridColumn prevFocusedColumn, GridColumn focusedColumn) { PrevFocusedColumn = prevFocusedColumn; FocusedColumn = focusedColumn; }
        public GridColumn PrevFocusedColumn { get; }
        public GridColumn FocusedColumn { get; }
    }
    public delegate void FocusedColumnChangedEventHandler(object sender, FocusedColumnChangedEventArgs e);

    public class CellValueChangedEventArgs : EventArgs
    {
        public CellValueChangedEventArgs(int rowHandle, GridColumn column, object value) { RowHandle = rowHandle; Column = column; Value = value; }
        public int RowHandle { get; }
        public GridColumn Column { get; }
        public object Value { get; }
    }
    public delegate void CellValueChangedEventHandler(object sender, CellValueChangedEventArgs e);

    public class ValidateRowEventArgs : EventArgs
    {
        public ValidateRowEventArgs(int rowHandle, object row) { RowHandle = rowHandle; Row = row; }
        public int RowHandle { get; }
        public object Row { get; }
        public bool Valid { get; set; } = true;
        public string ErrorText { get; set; } = "";
    }
    public delegate void ValidateRowEventHandler(object sender, ValidateRowEventArgs e);

    public class InvalidRowExceptionEventArgs : EventArgs
    {
        public InvalidRowExceptionEventArgs(int rowHandle, object row, string errorText) { RowHandle = rowHandle; Row = row; ErrorText = errorText; }
        public int RowHandle { get; }
        public object Row { get; }
        public string ErrorText { get; set; }
        public string WindowCaption { get; set; } = "";
        public DevExpress.XtraEditors.Controls.ExceptionMode ExceptionMode { get; set; }
    }
    public delegate void InvalidRowExceptionEventHandler(object sender, InvalidRowExceptionEventArgs e);

    public class CustomColumnDataEventArgs : EventArgs
    {
        public CustomColumnDataEventArgs(GridColumn column, int listSourceRowIndex, object row, bool isGetData) { Column = column; ListSourceRowIndex = listSourceRowIndex; Row = row; IsGetData = isGetData; }
        public GridColumn Column { get; }
        public int ListSourceRowIndex { get; }
        public object Row { get; }
        public bool IsGetData { get; }
        public bool IsSetData => !IsGetData;
        public object Value { get; set; }
    }
    public delegate void CustomColumnDataEventHandler(object sender, CustomColumnDataEventArgs e);

    public class RowCellCustomDrawEventArgs : EventArgs
    {
        public RowCellCustomDrawEventArgs(int rowHandle, GridColumn column, object cellValue, string displayText) { RowHandle = rowHandle; Column = column; CellValue = cellValue; DisplayText = displayText; }
        public int RowHandle { get; }
        public GridColumn Column { get; }
        public object CellValue { get; }
        public string DisplayText { get; set; }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public bool Handled { get; set; }
        public Rectangle Bounds { get; set; }
        public Graphics Graphics { get; set; }
    }
    public delegate void RowCellCustomDrawEventHandler(object sender, RowCellCustomDrawEventArgs e);

    public class RowFilterEventArgs : EventArgs
    {
        public RowFilterEventArgs(int listSourceRow) { ListSourceRow = listSourceRow; }
        public int ListSourceRow { get; }
        public bool Visible { get; set; } = true;
        public bool Handled { get; set; }
    }
    public delegate void RowFilterEventHandler(object sender, RowFilterEventArgs e);

    public class CustomColumnDisplayTextEventArgs : EventArgs
    {
        public GridColumn Column { get; set; }
        public object Value { get; set; }
        public string DisplayText { get; set; }
    }
    public delegate void CustomColumnDisplayTextEventHandler(object sender, CustomColumnDisplayTextEventArgs e);
}

namespace DevExpress.XtraGrid.Views.Grid
{
    public enum DrawFocusRectStyle { None, CellFocus, RowFocus, RowFullFocus }
    public enum GridEditingMode { Default, Inplace, EditForm, EditFormInplace, EditFormInplaceHideCurrentRow }
    public enum GridMultiSelectMode { RowSelect, CellSelect, CheckBoxRowSelect }
    public enum NewItemRowPosition { None, Top, Bottom }

    public partial class GridView
    {
        public GridView() { }
        public GridView(GridControl grid) { grid?.ViewCollection.Add(this); }
        public DrawFocusRectStyle FocusRectStyle { get; set; }
        public int GroupCount { get; set; }
        public bool IsDetailView => false;
        public int RowHeight { get; set; } = -1;
        public int TopRowIndex { get; set; }
        public Rectangle CustomizationFormBounds { get; set; }
        public List<DevExpress.XtraGrid.GridSummaryItem> GroupSummary { get; } = new List<DevExpress.XtraGrid.GridSummaryItem>();
        public GridOptionsBehavior OptionsBehavior { get; } = new GridOptionsBehavior();
        public GridOptionsCustomization OptionsCustomization { get; } = new GridOptionsCustomization();
        public GridOptionsFind OptionsFind { get; } = new GridOptionsFind();
        public GridOptionsFilter OptionsFilter { get; } = new GridOptionsFilter();
        public GridOptionsMenu OptionsMenu { get; } = new GridOptionsMenu();
        public GridOptionsDetail OptionsDetail { get; } = new GridOptionsDetail();
        public GridOptionsPrint OptionsPrint { get; } = new GridOptionsPrint();
        public GridOptionsEditForm OptionsEditForm { get; } = new GridOptionsEditForm();
        public GridOptionsNavigation OptionsNavigation { get; } = new GridOptionsNavigation();
        public GridOptionsHint OptionsHint { get; } = new GridOptionsHint();
        public Form CustomizationForm { get; private set; }
        /// <summary>
        /// ExpandAllGroups and CollapseAllGroups do nothing here, as this stub shows no groups.
        /// </summary>
        public void ExpandAllGroups() { }
        public void CollapseAllGroups() { }
        /// <summary>
        /// Does nothing in this stub, unlike DevExpress, which opens a print preview of the view.
        /// </summary>
        public void ShowPrintPreview() { }
        public void SetUseAdvancedCustomizationForm(DefaultBoolean value = DefaultBoolean.Default) { }

        internal void RaisePopupMenuShowing(Point p)
        {
            var menu = new DevExpress.XtraGrid.Menu.GridViewMenu(this);
            menu.Init(null);
            var e = new PopupMenuShowingEventArgs(menu, p);
            PopupMenuShowing?.Invoke(this, e);
            if (e.Allow && e.Menu != null && e.Menu.Items.Count > 0) e.Menu.ShowPopup(GridControl, p);
        }

        public event PopupMenuShowingEventHandler PopupMenuShowing;
        public event RowHeightEventHandler CalcRowHeight;
        public event RowClickEventHandler RowClick;
        public event RowIndicatorCustomDrawEventHandler CustomDrawRowIndicator;
        public event CustomMasterRowEventHandler MasterRowEmpty;
        public event RowStyleEventHandler RowStyle;
    }

    public partial class GridOptionsView
    {
        public bool EnableAppearanceEvenRow { get; set; }
        public bool EnableAppearanceOddRow { get; set; }
        public bool ShowGroupedColumns { get; set; }
        public bool ShowIndicator { get; set; } = true;
        public bool ShowFooter { get; set; }
        public bool RowAutoHeight { get; set; }
        public bool ShowDetailButtons { get; set; } = true;
        public DefaultBoolean ShowHorizontalLines { get; set; }
        public DefaultBoolean ShowVerticalLines { get; set; }
        public NewItemRowPosition NewItemRowPosition { get; set; }
    }

    public partial class GridOptionsSelection
    {
        public GridMultiSelectMode MultiSelectMode { get; set; }
    }

    public partial class GridOptionsBehavior
    {
        public bool Editable { get; set; } = true;
        public bool ReadOnly { get; set; }
        public bool KeepFocusedRowOnUpdate { get; set; } = true;
        public bool AutoExpandAllGroups { get; set; }
        public DefaultBoolean AllowAddRows { get; set; }
        public DefaultBoolean AllowDeleteRows { get; set; }
        public EditorShowMode EditorShowMode { get; set; }
        public GridEditingMode EditingMode { get; set; }
        public bool AutoPopulateColumns { get; set; } = true;
        public bool AllowIncrementalSearch { get; set; }
        public bool CopyToClipboardWithColumnHeaders { get; set; } = true;
        public bool ImmediateUpdateRowPosition { get; set; } = true;
    }

    public class GridOptionsCustomization
    {
        public bool CustomizationFormSearchBoxVisible { get; set; }
        public DevExpress.Utils.Controls.SnapMode CustomizationFormSnapMode { get; set; }
        public bool AllowFilter { get; set; } = true;
        public bool AllowGroup { get; set; } = true;
        public bool AllowSort { get; set; } = true;
        public bool AllowColumnMoving { get; set; } = true;
        public bool AllowQuickHideColumns { get; set; } = true;
        public bool AllowRowSizing { get; set; }
    }

    public partial class GridOptionsFind
    {
        public bool AlwaysVisible { get; set; }
        public bool ShowFindButton { get; set; } = true;
        public bool ShowClearButton { get; set; } = true;
        public bool ShowCloseButton { get; set; } = true;
        public int FindDelay { get; set; } = 1000;
        public string FindNullPrompt { get; set; } = "";
        public DevExpress.XtraEditors.FindMode FindMode { get; set; }
        public bool HighlightFindResults { get; set; } = true;
        public bool AllowFindPanel { get; set; } = true;
    }

    public partial class GridOptionsFilter
    {
        public bool UseNewCustomFilterDialog { get; set; }
        public DevExpress.XtraEditors.FilterEditorViewMode DefaultFilterEditorView { get; set; }
        public bool AllowFilterEditor { get; set; } = true;
        public bool AllowMRUFilterList { get; set; } = true;
        public bool ShowAllTableValuesInFilterPopup { get; set; }
        public DevExpress.XtraEditors.FilterControlAllowAggregateEditing FilterEditorAggregateEditing { get; set; }
    }

    public partial class GridOptionsMenu { public bool ShowGroupSummaryEditorItem { get; set; } public bool EnableColumnMenu { get; set; } = true; public bool EnableFooterMenu { get; set; } = true; public bool ShowAutoFilterRowItem { get; set; } = true; }
    public partial class GridOptionsDetail { public bool EnableMasterViewMode { get; set; } = true; public bool ShowDetailTabs { get; set; } = true; }
    public partial class GridOptionsPrint { public bool AutoWidth { get; set; } = true; public bool PrintHeader { get; set; } = true; public bool UsePrintStyles { get; set; } = true; }
    public partial class GridOptionsEditForm { public int ColumnCount { get; set; } = 3; public DefaultBoolean ShowOnDoubleClick { get; set; } }
    public class GridOptionsNavigation { public bool AutoFocusNewRow { get; set; } public bool EnterMoveNextColumn { get; set; } }
    public class GridOptionsHint { public bool ShowCellHints { get; set; } = true; public bool ShowColumnHeaderHints { get; set; } = true; }

    public enum GridMenuType { Column, Group, Row, User, Summary }

    public class PopupMenuShowingEventArgs : EventArgs
    {
        public PopupMenuShowingEventArgs(DevExpress.XtraGrid.Menu.GridViewMenu menu, Point point) { Menu = menu; Point = point; }
        public DevExpress.XtraGrid.Menu.GridViewMenu Menu { get; set; }
        public Point Point { get; }
        public GridMenuType MenuType { get; set; } = GridMenuType.Row;
        public bool Allow { get; set; } = true;
        /// <summary>
        /// Column is always null and HitInfo is a fresh one (no row, no column) in this stub,
        /// unlike DevExpress, where both describe what lies under the clicked point; MenuType also
        /// stays Row.
        /// </summary>
        public GridColumn Column => null;
        public ViewInfo.GridHitInfo HitInfo { get; set; } = new ViewInfo.GridHitInfo();
    }
    public delegate void PopupMenuShowingEventHandler(object sender, PopupMenuShowingEventArgs e);

    public class InitNewRowEventArgs : EventArgs { public InitNewRowEventArgs(int rowHandle) { RowHandle = rowHandle; } public int RowHandle { get; } }
    public delegate void InitNewRowEventHandler(object sender, InitNewRowEventArgs e);

    public class RowHeightEventArgs : EventArgs { public RowHeightEventArgs(int rowHandle) { RowHandle = rowHandle; } public int RowHandle { get; } public int RowHeight { get; set; } }
    public delegate void RowHeightEventHandler(object sender, RowHeightEventArgs e);

    public class RowClickEventArgs : MouseEventArgs
    {
        public RowClickEventArgs(MouseEventArgs me, int rowHandle) : base(me.Button, me.Clicks, me.X, me.Y, me.Delta) { RowHandle = rowHandle; }
        public int RowHandle { get; }
        public bool Handled { get; set; }
    }
    public delegate void RowClickEventHandler(object sender, RowClickEventArgs e);

    public class RowIndicatorCustomDrawEventArgs : EventArgs { public int RowHandle { get; set; } public bool Handled { get; set; } public Graphics Graphics { get; set; } public Rectangle Bounds { get; set; } }
    public delegate void RowIndicatorCustomDrawEventHandler(object sender, RowIndicatorCustomDrawEventArgs e);

    public class CustomMasterRowEventArgs : EventArgs
    {
        public CustomMasterRowEventArgs(int rowHandle, int relationIndex) { RowHandle = rowHandle; RelationIndex = relationIndex; }
        public int RowHandle { get; }
        public int RelationIndex { get; }
        public bool IsEmpty { get; set; }
    }
    public delegate void CustomMasterRowEventHandler(object sender, CustomMasterRowEventArgs e);

    public class RowStyleEventArgs : EventArgs { public int RowHandle { get; set; } public AppearanceObject Appearance { get; } = new AppearanceObject(); public bool HighPriority { get; set; } }
    public delegate void RowStyleEventHandler(object sender, RowStyleEventArgs e);
}

namespace DevExpress.XtraGrid.Views.Grid.ViewInfo
{
    /// <summary>Where a point lies in a grid view.</summary>
    public class GridHitInfo
    {
        public int RowHandle { get; set; } = -1;
        public GridColumn Column { get; set; }
        public bool InRow => RowHandle >= 0;
        public bool InRowCell => RowHandle >= 0 && Column != null;
        public bool InColumn { get; set; }
        public bool InColumnPanel { get; set; }
        public bool InGroupPanel { get; set; }
    }
}

namespace DevExpress.XtraGrid.Menu
{
    /// <summary>A grid's context menu: CreateItems fills it; its items' clicks reach OnMenuItemClick and OnMenuItemCheckedChanged.</summary>
    public class GridViewMenu : DevExpress.Utils.Menu.DXPopupMenu
    {
        public GridViewMenu(GridView view) { View = view; }
        public GridView View { get; }
        public void Init(object hitInfo) { Items.Clear(); CreateItems(); }
        protected virtual void CreateItems() { }
        protected virtual void OnMenuItemClick(object sender, EventArgs e) { }
        protected virtual void OnMenuItemCheckedChanged(object sender, EventArgs e) { }

        protected DevExpress.Utils.Menu.DXMenuCheckItem CreateMenuCheckItem(string caption, bool check, Image image, object tag, bool beginGroup)
        {
            var item = new DevExpress.Utils.Menu.DXMenuCheckItem(caption, check) { Image = image, Tag = tag, BeginGroup = beginGroup };
            item.CheckedChanged += OnMenuItemCheckedChanged;
            item.Click += OnMenuItemClick;
            return item;
        }

        protected DevExpress.Utils.Menu.DXMenuItem CreateMenuItem(string caption, Image image, object tag, bool beginGroup)
        {
            var item = new DevExpress.Utils.Menu.DXMenuItem(caption) { Image = image, Tag = tag, BeginGroup = beginGroup };
            item.Click += OnMenuItemClick;
            return item;
        }

        /// <summary>Raises the menu's ItemClick for the item; true when a handler took it.</summary>
        protected bool RaiseClickEvent(object sender, object tag)
        {
            var e = new HandledEventArgs();
            ItemClick?.Invoke(sender, e);
            return e.Handled;
        }

        public event HandledEventHandler ItemClick;
    }
}

namespace DevExpress.XtraGrid.Views.BandedGrid
{
    public class BandedGridView : GridView { }
}

namespace DevExpress.XtraGrid.Views.Layout { public class LayoutView : DevExpress.XtraGrid.Views.Base.ColumnView { } }
namespace DevExpress.XtraGrid.Views.Tile { internal class NamespaceMarker { } }
namespace DevExpress.XtraGrid.Views.Tile.Drawing { internal class NamespaceMarker { } }
namespace DevExpress.XtraGrid.Views.Grid.Drawing { internal class NamespaceMarker { } }
namespace DevExpress.XtraGrid.Views.Grid.Customization { internal class NamespaceMarker { } }
namespace DevExpress.XtraGrid.Repository { internal class NamespaceMarker { } }
namespace DevExpress.XtraGrid.Registrator { internal class NamespaceMarker { } }
namespace DevExpress.XtraGrid.Localization { internal class NamespaceMarker { } }
namespace DevExpress.XtraGrid.Filter { internal class NamespaceMarker { } }
namespace DevExpress.XtraGrid.Export { internal class NamespaceMarker { } }
namespace DevExpress.XtraGrid.Drawing { internal class NamespaceMarker { } }
namespace DevExpress.XtraGrid.Blending { internal class NamespaceMarker { } }
namespace DevExpress.XtraSearchLookUpEdit.FilterEditor { internal class NamespaceMarker { } }
