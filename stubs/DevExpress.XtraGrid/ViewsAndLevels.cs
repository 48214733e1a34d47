// Stand-in for DevExpress.XtraGrid (DevExpress's grid), members the screens of 011 call beside the others:
// a view taken as the kind of view it is, the editors a lookup's view keeps by name, and the levels of a
// grid (a detail view per relation; this grid shows the main view only).
using System.Collections.Generic;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraGrid.Views.Base
{
    public abstract partial class BaseView
    {
        /// <summary>This view as the kind of view it is (another kind throws).</summary>
        public T Cast<T>() where T : BaseView => (T)this;
    }
}

namespace DevExpress.XtraGrid.Views.Grid
{
    public partial class GridView
    {
        /// <summary>Editors kept by name for the view (a quick filter, for example).</summary>
        public Dictionary<string, RepositoryItem> ViewRepository { get; } = new Dictionary<string, RepositoryItem>();
    }
}

namespace DevExpress.XtraGrid
{
    /// <summary>A level of a grid: the relation whose rows it shows, and the view that shows them.</summary>
    public class GridLevelNode
    {
        public string RelationName { get; set; } = "";
        public DevExpress.XtraGrid.Views.Base.BaseView LevelTemplate { get; set; }
        public GridLevelNodeCollection Nodes { get; } = new GridLevelNodeCollection();
    }

    public class GridLevelNodeCollection : List<GridLevelNode>
    {
        public void AddRange(GridLevelNode[] nodes) => base.AddRange(nodes);
    }
}
