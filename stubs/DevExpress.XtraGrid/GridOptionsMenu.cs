// Stand-in for DevExpress.XtraGrid: the grid option 017 AlroNex's frmOlFolderView sets.
namespace DevExpress.XtraGrid.Views.Grid
{
    public partial class GridOptionsMenu
    {
        public bool EnableGroupPanelMenu { get; set; } = true;
    }
}
