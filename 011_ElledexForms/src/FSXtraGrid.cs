using DevExpress.XtraGrid;
using DevExpress.XtraGrid.Views.Grid;

namespace Elledex.Forms.FSXtraGrid
{
    /// <summary>The views' main grid: a GridControl whose views are FSGridViews.</summary>
    public class FSGridControl : GridControl
    {
    }

    /// <summary>The main grid's view.</summary>
    public class FSGridView : GridView
    {
    }
}
