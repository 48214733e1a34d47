// Stand-in for DevExpress.XtraVerticalGrid (DevExpress's vertical grid): the multi-editor row that
// 011's ContactChangerForm builds (several values side by side in one row).
using System.Collections.Generic;

namespace DevExpress.XtraVerticalGrid.Rows
{
    public enum SeparatorKind { VertLine, String }

    public class MultiEditorRow : BaseRow
    {
        public SeparatorKind SeparatorKind { get; set; }
        public MultiEditorRowPropertiesCollection PropertiesCollection { get; } = new MultiEditorRowPropertiesCollection();
    }

    public class MultiEditorRowProperties : RowProperties
    {
        public int Width { get; set; }
        public int CellWidth { get; set; }
    }

    public class MultiEditorRowPropertiesCollection : List<MultiEditorRowProperties>
    {
        /// <summary>Adds a new cell to the row and returns it.</summary>
        public MultiEditorRowProperties Add()
        {
            var p = new MultiEditorRowProperties();
            Add(p);
            return p;
        }
    }
}
