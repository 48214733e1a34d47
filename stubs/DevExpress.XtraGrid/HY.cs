// Stand-in for DevExpress.XtraGrid (DevExpress's grid), members the screens of 011 call beside the others:
// a view taken as the kind of view it is, and the editors a lookup's view keeps by name.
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
