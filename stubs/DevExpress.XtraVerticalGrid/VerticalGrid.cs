// Stand-in for DevExpress.XtraVerticalGrid (DevExpress's vertical grid and property grid): both are
// Windows Forms property grids showing SelectedObject (or the data source's current row).
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraVerticalGrid.Rows;

namespace DevExpress.XtraVerticalGrid
{
    public enum LayoutViewStyle { BandsView, SingleRecordView, MultiRecordView }

    public class VGridControlBase : PropertyGrid, ISupportInitialize
    {
        public VGridControlBase() { ToolbarVisible = false; HelpVisible = false; }
        /// <summary>
        /// Rows added here are stored but never drawn, because the grid lists the properties of
        /// SelectedObject, whereas in DevExpress the rows collection defines what the grid shows.
        /// </summary>
        public VGridRows Rows { get; } = new VGridRows();
        public BaseRow FocusedRow { get; set; }
        public LayoutViewStyle LayoutStyle { get; set; }
        public int BandsInterval { get; set; }
        public bool UseDisabledStatePainter { get; set; } = true;
        public VGridOptionsView OptionsView { get; } = new VGridOptionsView();
        public VGridOptionsBehavior OptionsBehavior { get; } = new VGridOptionsBehavior();
        public VGridAppearances Appearance { get; } = new VGridAppearances();
        public DevExpress.XtraEditors.Repository.RepositoryItemCollection RepositoryItems { get; } = new DevExpress.XtraEditors.Repository.RepositoryItemCollection();
        public void ExpandAllRows() => ExpandAllGridItems();
        public void BestFit() { }
        public void BeginUpdate() { }
        public void EndUpdate() => Refresh();
        public void BeginInit() { }
        public void EndInit() { }
        public void RetrieveFields() => Refresh();
    }

    /// <summary>The vertical grid: the data source's current row as a property list.</summary>
    public class VGridControl : VGridControlBase
    {
        object dataSource;
        public object DataSource { get => dataSource; set { dataSource = value; SelectedObject = FirstRow(value); } }
        /// <summary>
        /// Only the first item of a list source is shown and the grid cannot move to other records,
        /// unlike DevExpress's vertical grid.
        /// </summary>
        static object FirstRow(object source) { var list = source == null ? null : ListBindingHelper.GetList(source) as System.Collections.IList; return list != null && list.Count > 0 ? list[0] : source; }
    }

    public class PropertyGridControl : VGridControlBase
    {
        public bool AutoGenerateRows { get; set; } = true;
    }

    /// <summary>Shows the description of the focused property of a property grid.</summary>
    public class PropertyDescriptionControl : Label
    {
        public bool AutoHeight { get; set; }
        public PropertyGridControl PropertyGrid { get; set; }
    }

    public class VGridOptionsView { public bool AutoScaleBands { get; set; } public bool ShowRootCategories { get; set; } = true; public bool ShowButtons { get; set; } = true; }
    public class VGridOptionsBehavior { public bool Editable { get; set; } = true; public bool ResizeRowHeaders { get; set; } = true; }
    public class VGridAppearances { public AppearanceObject ReadOnlyRecordValue { get; } = new AppearanceObject(); public AppearanceObject RecordValue { get; } = new AppearanceObject(); public AppearanceObject Category { get; } = new AppearanceObject(); }
}

namespace DevExpress.XtraVerticalGrid.Rows
{
    public class BaseRow
    {
        public string Name { get; set; } = "";
        public bool Visible { get; set; } = true;
        public RowProperties Properties { get; } = new RowProperties();
        public VGridRows ChildRows { get; } = new VGridRows();
        public object Tag { get; set; }
        public RowOptions OptionsRow { get; } = new RowOptions();
    }
    public class RowOptions { public bool AllowFocus { get; set; } = true; public bool ShowInCustomizationForm { get; set; } = true; public bool DblClickExpanding { get; set; } = true; }
    public class CategoryRow : BaseRow { }
    public class RowProperties
    {
        public string Caption { get; set; } = "";
        public string FieldName { get; set; } = "";
        public object Value { get; set; }
        public bool ReadOnly { get; set; }
        public DevExpress.XtraEditors.Repository.RepositoryItem RowEdit { get; set; }
    }
    public class VGridRows : List<BaseRow> { public void AddRange(BaseRow[] rows) => base.AddRange(rows); }
}
