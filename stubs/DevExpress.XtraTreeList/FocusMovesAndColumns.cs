// Stand-in for DevExpress.XtraTreeList (DevExpress's tree list), members the screens of 011 call beside
// the others: moving the focus to the node above or below, a column's least width, the image index field,
// the column filter switches and where the column chooser opens.
using System.Drawing;

namespace DevExpress.XtraTreeList
{
    public partial class TreeList
    {
        public string ImageIndexFieldName { get; set; } = "ImageIndex";
        public Rectangle CustomizationFormBounds { get; set; }
        /// <summary>Focuses the node shown above the focused one (none: nothing changes).</summary>
        public void MovePrev() { var n = tree.SelectedNode?.PrevVisibleNode; if (n != null) tree.SelectedNode = n; }
        /// <summary>Focuses the node shown below the focused one (none: nothing changes).</summary>
        public void MoveNext() { var n = tree.SelectedNode?.NextVisibleNode; if (n != null) tree.SelectedNode = n; }
    }
}

namespace DevExpress.XtraTreeList.Columns
{
    public partial class TreeListColumn
    {
        int minWidth = 20;
        public int MinWidth { get => minWidth; set { minWidth = value; if (Width < value) Width = value; } }
    }

    public partial class TreeListOptionsColumnFilter
    {
        public bool AllowAutoFilter { get; set; } = true;
        public bool AllowFilter { get; set; } = true;
    }
}
