// Stand-in for DevExpress's control navigator (the grid's embedded navigator), the members 013 (Postbuch)
// calls: each button knows its kind, and a click on a button is raised as ButtonClick, which a handler may
// mark handled so that the grid leaves out its own action.
using System;

namespace DevExpress.XtraEditors
{
    public enum NavigatorButtonType { Custom, First, PrevPage, Prev, Next, NextPage, Last, Append, Remove, Edit, EndEdit, CancelEdit }

    public partial class ControlNavigator
    {
        public event NavigatorButtonClickEventHandler ButtonClick;

        /// <summary>Raises ButtonClick for an enabled, visible button; true when a handler handled it.</summary>
        public bool DoClick(NavigatorButton button)
        {
            if (!button.Enabled || !button.Visible) return true;
            var e = new NavigatorButtonClickEventArgs(button);
            ButtonClick?.Invoke(this, e);
            return e.Handled;
        }
    }

    public partial class NavigatorButton
    {
        public NavigatorButtonType ButtonType { get; internal set; }
        public object Tag { get; set; }
    }

    public partial class NavigatorButtons
    {
        public NavigatorButtons()
        {
            Append.ButtonType = NavigatorButtonType.Append; Remove.ButtonType = NavigatorButtonType.Remove;
            Edit.ButtonType = NavigatorButtonType.Edit; EndEdit.ButtonType = NavigatorButtonType.EndEdit;
            CancelEdit.ButtonType = NavigatorButtonType.CancelEdit; First.ButtonType = NavigatorButtonType.First;
            Last.ButtonType = NavigatorButtonType.Last; Next.ButtonType = NavigatorButtonType.Next;
            Prev.ButtonType = NavigatorButtonType.Prev; NextPage.ButtonType = NavigatorButtonType.NextPage;
            PrevPage.ButtonType = NavigatorButtonType.PrevPage;
        }
    }

    public delegate void NavigatorButtonClickEventHandler(object sender, NavigatorButtonClickEventArgs e);

    public class NavigatorButtonClickEventArgs : EventArgs
    {
        public NavigatorButtonClickEventArgs(NavigatorButton button) { Button = button; }
        public NavigatorButton Button { get; }
        public bool Handled { get; set; }
    }
}

namespace DevExpress.XtraGrid
{
    public partial class GridControl
    {
        public bool ShowOnlyPredefinedDetails { get; set; }
    }
}

namespace DevExpress.XtraGrid.Columns
{
    using DevExpress.XtraEditors.Repository;

    public partial class GridColumn
    {
        RepositoryItem defaultEdit;
        /// <summary>The column's editor: ColumnEdit, else the default one for the column's type (kept, so its settings last).</summary>
        public RepositoryItem RealColumnEdit => ColumnEdit ?? defaultEdit ?? (defaultEdit =
            ColumnType == typeof(DateTime) || ColumnType == typeof(DateTime?) ? new RepositoryItemDateEdit()
            : ColumnType == typeof(bool) ? new RepositoryItemCheckEdit() : (RepositoryItem)new RepositoryItemTextEdit());
    }
}

namespace DevExpress.XtraGrid.Views.Grid
{
    public partial class GridView
    {
        /// <summary>The field shown in a preview line under each row.</summary>
        public string PreviewFieldName { get; set; } = "";
        /// <summary>A row of an instant feedback source is loaded once shown; here every row is there at once.</summary>
        public bool IsRowLoaded(int rowHandle) => IsValidRowHandle(rowHandle);
        public void LoadRow(int rowHandle) { }
        public void BeginSelection() { }
        public void EndSelection() { }
        public void ExportToXlsx(string path) => GridControl.ExportToXlsx(path);
    }

    public partial class GridOptionsView
    {
        public bool AutoCalcPreviewLineCount { get; set; }
    }
}

namespace DevExpress.XtraGrid
{
    using DevExpress.Xpo;

    public partial class GridControl
    {
        XPInstantFeedbackSource watched;

        /// <summary>An instant feedback source that is refreshed shows its rows anew.</summary>
        void WatchSource(object source)
        {
            if (watched != null) watched.Refreshed -= OnSourceRefreshed;
            watched = source as XPInstantFeedbackSource;
            if (watched != null) watched.Refreshed += OnSourceRefreshed;
        }

        void OnSourceRefreshed(object sender, EventArgs e) => Refresh();
    }
}
