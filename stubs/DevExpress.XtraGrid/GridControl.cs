// Stand-in for DevExpress.XtraGrid (DevExpress's data grid): GridControl is a Windows Forms DataGridView
// that shows its DataSource's rows and its main view's visible columns; the views read rows, cells and
// the selection from it, and save their columns as layout XML.
using System;
using System.Drawing;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using System.Xml.Linq;
using DevExpress.Utils;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Base;
using DevExpress.XtraGrid.Views.Grid;

namespace DevExpress.XtraGrid
{
    /// <summary>A view's format rules: each colours the cells, or the row, whose values meet its expression.</summary>
    public class GridFormatRuleCollection : List<GridFormatRule>
    {
        public GridFormatRule AddExpressionRule(GridColumn column, AppearanceDefault appearance, string expression)
        {
            var rule = new GridFormatRule { Column = column, Appearance = appearance, Expression = expression };
            Add(rule);
            return rule;
        }
    }

    public partial class GridFormatRule
    {
        public GridColumn Column { get; set; }
        public AppearanceDefault Appearance { get; set; }
        public string Expression { get; set; }
        public bool ApplyToRow { get; set; }
    }

    public partial class GridControl : UserControl, ISupportInitialize, DevExpress.XtraEditors.ISearchControlClient
    {
        internal readonly DataGridView Grid = new DataGridView
        {
            Dock = DockStyle.Fill, AllowUserToAddRows = false, AllowUserToDeleteRows = false,
            SelectionMode = DataGridViewSelectionMode.FullRowSelect, AutoGenerateColumns = false
        };
        object dataSource;
        BaseView mainView;

        public GridControl()
        {
            Controls.Add(Grid);
            MainView = new GridView();
        }

        public object DataSource
        {
            get => dataSource;
            set { dataSource = value; WatchSource(value); Refresh(); }
        }

        public BaseView MainView
        {
            get => mainView;
            set { mainView = value; if (value != null) value.GridControl = this; Refresh(); }
        }

        public void ForceInitialize() => Refresh();

        /// <summary>Binds the rows and shows the view's visible columns (all properties when the view has none).</summary>
        public override void Refresh()
        {
            // Called on another thread (Mono's message box on a worker enables its form there): rebound on the grid's own thread, never during its paint.
            if (InvokeRequired) { BeginInvoke(new Action(Refresh)); return; }
            // Scrolled back to the first column first: Mono's grid keeps the index of the column it was scrolled to (its own field) and
            // paints from it, past fewer new columns.
            typeof(DataGridView).GetField("first_col_index", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance)?.SetValue(Grid, 0);
            Grid.Columns.Clear();
            var view = mainView as ColumnView;
            // A RealTimeSource's rows are bound as its list of the moment (the form's binding context would keep its first list).
            var source = dataSource is DevExpress.Data.RealTimeSource realTime ? realTime.GetList() : dataSource;
            Grid.DataSource = view?.FilterRows(source) ?? source;
            if (view != null && view.Columns.Count == 0 && dataSource != null) view.PopulateColumns();
            foreach (var c in view?.Columns.Where(c => c.Visible).OrderBy(c => c.VisibleIndex) ?? Enumerable.Empty<GridColumn>())
            {
                // A yes/no column (a check editor, or a Boolean field with no editor of its own) shows check boxes.
                var yesNo = c.ColumnEdit is DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit || c.ColumnEdit == null && (c.ColumnType == typeof(bool) || c.ColumnType == typeof(bool?));
                var column = yesNo ? new DataGridViewCheckBoxColumn() : (DataGridViewColumn)new DataGridViewTextBoxColumn();
                column.Name = c.Name;
                column.DataPropertyName = c.FieldName;
                column.HeaderText = c.Caption != "" ? c.Caption : DisplayName(c.FieldName);
                column.ReadOnly = !c.OptionsColumn.AllowEdit || c.OptionsColumn.ReadOnly;
                Grid.Columns.Add(column);
            }
            // Cells take input where the view's options allow editing.
            Grid.ReadOnly = !(view is GridView grid && grid.OptionsBehavior.Editable && !grid.OptionsBehavior.ReadOnly);
            base.Refresh();
        }

        /// <summary>A column without a caption shows its field's display name (or the field's name).</summary>
        string DisplayName(string fieldName) =>
            dataSource == null || dataSource is DevExpress.Data.RealTimeSource ? fieldName : ListBindingHelper.GetListItemProperties(dataSource).Find(fieldName, false)?.DisplayName ?? fieldName;

        /// <summary>A search control's text filters the main view's rows (its find filter).</summary>
        public void ApplyFindFilter(string text) => (mainView as ColumnView)?.ApplyFindFilter(text);

        internal IList Rows => Grid.DataSource == null ? new object[0] : ListBindingHelper.GetList(Grid.DataSource) as IList ?? new object[0];
    }
}

namespace DevExpress.XtraGrid.Columns
{
    public partial class GridColumn
    {
        public string Name { get; set; } = "";
        public string FieldName { get; set; } = "";
        string caption;
        public string Caption { get => caption ?? FieldName; set => caption = value; }
        bool visible;
        /// <summary>A column shown or hidden shows so at once in its grid; a new column is hidden until it is shown (a column made from the data source's fields shows).</summary>
        public bool Visible { get => visible; set { if (visible == value) return; visible = value; if (View?.Initializing == false) View.GridControl?.Refresh(); } }
        public int VisibleIndex { get; set; }
        public int Width { get; set; } = 75;
        public OptionsColumn OptionsColumn { get; } = new OptionsColumn();
        public OptionsColumnFilter OptionsFilter { get; } = new OptionsColumnFilter();
        ColumnFilterInfo filterInfo = new ColumnFilterInfo("");
        /// <summary>The column's filter, part of its view's active filter.</summary>
        public ColumnFilterInfo FilterInfo { get => filterInfo; set { filterInfo = value ?? new ColumnFilterInfo(""); View?.GridControl?.Refresh(); } }
    }

    public partial class OptionsColumn
    {
        public bool ShowInCustomizationForm { get; set; } = true;
        public bool AllowEdit { get; set; } = true;
    }

    public partial class OptionsColumnFilter
    {
        public AutoFilterCondition AutoFilterCondition { get; set; }
    }

    public partial class ColumnFilterInfo
    {
        public ColumnFilterInfo(string filterString) { FilterString = filterString ?? ""; }
        public string FilterString { get; }
    }

    public enum AutoFilterCondition { Default, Like, Equals, Contains, BeginsWith }

    public partial class GridColumnCollection : IEnumerable<GridColumn>
    {
        readonly List<GridColumn> list = new List<GridColumn>();
        public int Count => list.Count;
        public GridColumn this[int index] => list[index];
        public GridColumn this[string fieldName] => ColumnByFieldName(fieldName);
        public GridColumn ColumnByFieldName(string fieldName) => list.FirstOrDefault(c => c.FieldName == fieldName);
        public GridColumn ColumnByName(string name) => list.FirstOrDefault(c => c.Name == name);
        public GridColumn AddField(string fieldName)
        {
            var c = new GridColumn { FieldName = fieldName, Name = "col" + fieldName, VisibleIndex = list.Count, Visible = true, View = Owner };
            list.Add(c);
            return c;
        }
        public void Add(GridColumn column) { column.VisibleIndex = list.Count; list.Add(column); column.View = Owner; }
        public void Clear() => list.Clear();
        public IEnumerator<GridColumn> GetEnumerator() => list.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }
}

namespace DevExpress.XtraGrid.Views.Base
{
    public enum ShowFilterPanelMode { Default, ShowAlways, Never }

    public abstract partial class BaseView : Component, ISupportInitialize
    {
        /// <summary>Between BeginInit and EndInit (a designer setting the view up), which refreshes the grid once.</summary>
        internal bool Initializing { get; private set; }
        public void BeginInit() => Initializing = true;
        public void EndInit() { Initializing = false; (this as ColumnView)?.TakeColumnFilter(); GridControl?.Refresh(); }
        public string Name { get; set; } = "";
        public GridControl GridControl { get; set; }
        public bool IsDisposing { get; private set; }
        protected override void Dispose(bool disposing) { IsDisposing = true; base.Dispose(disposing); }
        public T CastTo<T>() where T : BaseView => (T)this;
        public abstract void SaveLayoutToStream(Stream stream, OptionsLayoutBase options = null);
        public abstract void RestoreLayoutFromStream(Stream stream, OptionsLayoutBase options = null);
    }

    /// <summary>A view of columns over the grid's rows; row handles are row indexes.</summary>
    public partial class ColumnView : BaseView
    {
        GridColumnCollection columns;
        public GridColumnCollection Columns => columns ?? (columns = new GridColumnCollection { Owner = this });
        public OptionsLayoutGrid OptionsLayout { get; } = new OptionsLayoutGrid();
        string activeFilter = "";
        /// <summary>The view's filter (criteria text); the grid shows only the rows that fit it.</summary>
        public string ActiveFilterString
        {
            get => WithColumnFilters(activeFilter);
            set { var v = value ?? ""; if (SetColumnFilter(v) || v == activeFilter) return; activeFilter = v; GridControl?.Refresh(); ColumnFilterChanged?.Invoke(this, EventArgs.Empty); }
        }

        /// <summary>The view's filter as a criteria object; it is kept as its text.</summary>
        public DevExpress.Data.Filtering.CriteriaOperator ActiveFilterCriteria
        {
            get => string.IsNullOrEmpty(ActiveFilterString) ? null : DevExpress.Data.Filtering.CriteriaOperator.Parse(ActiveFilterString);
            set => ActiveFilterString = value?.ToString() ?? "";
        }

        DataGridView Grid => GridControl?.Grid;
        IList Rows => GridControl?.Rows ?? new object[0];

        public int RowCount => Rows.Count;
        public int FocusedRowHandle
        {
            get => Grid?.CurrentRow?.Index ?? (Rows.Count > 0 ? 0 : -1);
            set { if (Grid != null && value >= 0 && value < Grid.Rows.Count) Grid.CurrentCell = Grid.Rows[value].Cells.Cast<DataGridViewCell>().FirstOrDefault(c => c.Visible); }
        }
        public int SelectedRowsCount => GetSelectedRows().Length;

        public int[] GetSelectedRows()
        {
            var rows = Grid?.SelectedRows.Cast<DataGridViewRow>().Select(r => r.Index).OrderBy(i => i).ToArray();
            return rows != null && rows.Length > 0 ? rows : FocusedRowHandle >= 0 ? new[] { FocusedRowHandle } : new int[0];
        }

        public object GetRow(int rowHandle) => rowHandle >= 0 && rowHandle < Rows.Count ? Rows[rowHandle] : null;

        public object GetRowCellValue(int rowHandle, string fieldName)
        {
            var row = GetRow(rowHandle);
            if (row == null) return null;
            var property = TypeDescriptor.GetProperties(row).Find(fieldName, true);
            return property?.GetValue(row);
        }

        public object GetRowCellValue(int rowHandle, GridColumn column) => GetRowCellValue(rowHandle, column.FieldName);

        /// <summary>A cell of the data source's row at that index, the rows as the source holds them (before the view's filter).</summary>
        public object GetListSourceRowCellValue(int listSourceRowIndex, string fieldName)
        {
            var rows = GridControl?.DataSource == null ? null : ListBindingHelper.GetList(GridControl.DataSource) as IList;
            var row = rows != null && listSourceRowIndex >= 0 && listSourceRowIndex < rows.Count ? rows[listSourceRowIndex] : null;
            return row == null ? null : TypeDescriptor.GetProperties(row).Find(fieldName, true)?.GetValue(row);
        }

        public void DeleteRow(int rowHandle)
        {
            if (rowHandle >= 0 && rowHandle < Rows.Count && !Rows.IsReadOnly && !Rows.IsFixedSize) Rows.RemoveAt(rowHandle);
            GridControl?.Refresh();
        }

        /// <summary>One column for each property of the rows.</summary>
        public void PopulateColumns()
        {
            Columns.Clear();
            foreach (PropertyDescriptor p in ListBindingHelper.GetListItemProperties(GridControl?.DataSource))
                Columns.AddField(p.Name);
        }

        public void BestFitColumns() => Grid?.AutoResizeColumns();

        public bool IsFindPanelVisible { get; private set; }

        /// <summary>Shows the find panel above the rows.</summary>
        public void ShowFindPanel()
        {
            IsFindPanelVisible = true;
            if (GridControl != null && GridControl.Controls.Find("FindControl", true).Length == 0)
                GridControl.Controls.Add(new DevExpress.XtraGrid.Controls.FindControl { Dock = DockStyle.Top });
        }

        /// <summary>The layout: each column's field name, caption, visibility, position and width, as XML.</summary>
        public override void SaveLayoutToStream(Stream stream, OptionsLayoutBase options = null)
        {
            // The columns are kept with StoreLayout of the columns, the format conditions with StoreAppearance (a file of
            // format conditions holds only these).
            new XElement("Layout", new XAttribute("Version", OptionsLayout.LayoutVersion ?? ""),
                Columns.Where(c => OptionsLayout.Columns.StoreLayout).Select(c => new XElement("Column", new XAttribute("FieldName", c.FieldName), new XAttribute("Name", c.Name),
                    new XAttribute("Caption", c.Caption), new XAttribute("Visible", c.Visible), new XAttribute("VisibleIndex", c.VisibleIndex),
                    new XAttribute("Width", c.Width))),
                FormatConditions.Where(f => OptionsLayout.StoreAppearance).Select(f => new XElement("FormatCondition", new XAttribute("Column", f.Column?.FieldName ?? ""),
                    new XAttribute("Condition", f.Condition), new XAttribute("Expression", f.Expression ?? ""), new XAttribute("ApplyToRow", f.ApplyToRow),
                    new XAttribute("Value1", Convert.ToString(f.Value1) ?? ""), new XAttribute("BackColor", ColorTranslator.ToHtml(f.Appearance.BackColor)),
                    new XAttribute("ForeColor", ColorTranslator.ToHtml(f.Appearance.ForeColor))))).Save(stream);
        }

        public override void RestoreLayoutFromStream(Stream stream, OptionsLayoutBase options = null)
        {
            var layout = XElement.Load(stream);
            OptionsLayout.LayoutVersion = (string)layout.Attribute("Version") ?? "";
            var addNew = (OptionsLayout as OptionsLayoutGrid)?.Columns.AddNewColumns ?? true;
            var saved = OptionsLayout.Columns.StoreLayout ? layout.Elements("Column").ToList() : new List<XElement>();
            foreach (var e in saved)
            {
                var c = Columns.ColumnByFieldName((string)e.Attribute("FieldName"));
                if (c == null)
                {
                    if (!addNew) continue;
                    c = Columns.AddField((string)e.Attribute("FieldName"));
                }
                c.Name = (string)e.Attribute("Name");
                c.Caption = (string)e.Attribute("Caption");
                c.Visible = (bool)e.Attribute("Visible");
                c.VisibleIndex = (int)e.Attribute("VisibleIndex");
                c.Width = (int)e.Attribute("Width");
            }
            // Format conditions are kept in the layout beside the columns; restored with StoreAppearance, a layout that
            // holds some replaces the view's.
            var conditions = OptionsLayout.StoreAppearance ? layout.Elements("FormatCondition").ToList() : new List<XElement>();
            if (conditions.Count > 0)
            {
                FormatConditions.Clear();
                foreach (var e in conditions)
                {
                    var f = new StyleFormatCondition((FormatConditionEnum)Enum.Parse(typeof(FormatConditionEnum), (string)e.Attribute("Condition")))
                    {
                        Column = Columns.ColumnByFieldName((string)e.Attribute("Column")),
                        Expression = (string)e.Attribute("Expression") ?? "",
                        ApplyToRow = (bool?)e.Attribute("ApplyToRow") ?? false,
                        Value1 = (string)e.Attribute("Value1"),
                    };
                    f.Appearance.BackColor = ColorTranslator.FromHtml((string)e.Attribute("BackColor") ?? "");
                    f.Appearance.ForeColor = ColorTranslator.FromHtml((string)e.Attribute("ForeColor") ?? "");
                    FormatConditions.Add(f);
                }
            }
            GridControl?.Refresh();
        }
    }

    public partial class OptionsLayoutGrid : OptionsLayoutBase
    {
        public OptionsLayoutColumns Columns { get; } = new OptionsLayoutColumns();
    }

    public partial class OptionsLayoutColumns
    {
        public bool AddNewColumns { get; set; } = true;
        public bool RemoveOldColumns { get; set; } = true;
    }
}

namespace DevExpress.XtraGrid.Views.Grid
{
    using DevExpress.XtraGrid.Views.Base;

    /// <summary>The grid's table view.</summary>
    public partial class GridView : ColumnView
    {
        public GridOptionsView OptionsView { get; } = new GridOptionsView();
        public GridFormatRuleCollection FormatRules { get; } = new GridFormatRuleCollection();
        public GridOptionsSelection OptionsSelection { get; } = new GridOptionsSelection();
        public GridViewAppearances Appearance { get; } = new GridViewAppearances();
    }

    public partial class GridOptionsView
    {
        public bool ShowColumnHeaders { get; set; } = true;
        public bool ShowAutoFilterRow { get; set; }
        public bool ShowGroupPanel { get; set; } = true;
        public ShowFilterPanelMode ShowFilterPanelMode { get; set; }
        public bool ColumnAutoWidth { get; set; } = true;
        public DefaultBoolean ShowErrorPanel { get; set; } = DefaultBoolean.Default;
    }

    public partial class GridOptionsSelection
    {
        public bool EnableAppearanceFocusedRow { get; set; } = true;
        public bool EnableAppearanceFocusedCell { get; set; } = true;
        public bool MultiSelect { get; set; }
    }

    public partial class GridViewAppearances
    {
        public AppearanceObject SelectedRow { get; } = new AppearanceObject();
        public AppearanceObject HideSelectionRow { get; } = new AppearanceObject();
        public AppearanceObject FocusedRow { get; } = new AppearanceObject();
        public AppearanceObject Row { get; } = new AppearanceObject();
    }
}

namespace DevExpress.XtraGrid.Views.Card
{
    /// <summary>The grid's card view: the same rows and columns as cards.</summary>
    public class CardView : DevExpress.XtraGrid.Views.Base.ColumnView
    {
    }
}

namespace DevExpress.XtraGrid.Controls
{
    /// <summary>The grid's find panel: a text box whose text filters the rows.</summary>
    public class FindControl : System.Windows.Forms.UserControl
    {
        public System.Windows.Forms.TextBox FindEdit { get; } = new System.Windows.Forms.TextBox();
        public FindControl() { Name = "FindControl"; Controls.Add(FindEdit); }
    }
}
