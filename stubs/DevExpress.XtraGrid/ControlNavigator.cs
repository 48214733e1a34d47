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

        /// <summary>Raises ButtonClick for an enabled, visible button; true when a handler handled it (or the button is off).</summary>
        internal bool DoClick(NavigatorButton button)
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
        System.Windows.Forms.CurrencyManager watchedManager;

        /// <summary>An instant feedback source that is refreshed shows its rows anew; a binding source that takes another list
        /// (its DataMember set) keeps its position within that list.</summary>
        void WatchSource(object source)
        {
            if (watched != null) watched.Refreshed -= OnSourceRefreshed;
            watched = source as XPInstantFeedbackSource;
            if (watched != null) watched.Refreshed += OnSourceRefreshed;
            WatchRealTimeSource(source as DevExpress.Data.RealTimeSource);
            if (watchedManager != null) watchedManager.MetaDataChanged -= OnSourceListReplaced;
            watchedManager = (source as System.Windows.Forms.ICurrencyManagerProvider)?.CurrencyManager;
            if (watchedManager != null) watchedManager.MetaDataChanged += OnSourceListReplaced;
        }

        void OnSourceRefreshed(object sender, EventArgs e) => Refresh();

        /// <summary>Mono's currency manager keeps the old list's position when the new list is shorter, and the grid then moves to a
        /// row past the new rows (ArgumentOutOfRangeException): its refresh brings the position back into the list first.</summary>
        void OnSourceListReplaced(object sender, EventArgs e)
        {
            if (watchedManager.Position >= watchedManager.Count) watchedManager.Refresh();
        }

        System.Windows.Forms.ToolStrip navigatorStrip;

        /// <summary>The embedded navigator: a strip of its buttons under the rows; a click not handled by ButtonClick
        /// does the button's own work (Remove deletes the selected rows, the others move the focus).</summary>
        void ShowNavigator(bool show)
        {
            if (show == (navigatorStrip != null)) return;
            if (!show) { Controls.Remove(navigatorStrip); navigatorStrip = null; return; }
            var b = EmbeddedNavigator.Buttons;
            navigatorStrip = new System.Windows.Forms.ToolStrip { Dock = System.Windows.Forms.DockStyle.Bottom, GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden };
            foreach (var (button, text) in new[] { (b.First, "|<"), (b.Prev, "<"), (b.Next, ">"), (b.Last, ">|"), (b.Append, "+"), (b.Remove, "-"), (b.EndEdit, "OK"), (b.CancelEdit, "X") })
            {
                var item = new System.Windows.Forms.ToolStripButton(text) { ToolTipText = button.Hint };
                item.Click += (s, e) => { if (!EmbeddedNavigator.DoClick(button)) NavigatorDefault(button.ButtonType); };
                navigatorStrip.Items.Add(item);
            }
            // the buttons' Visible and Enabled may change at any time: the strip follows them
            var strip = navigatorStrip;
            var buttons = new[] { b.First, b.Prev, b.Next, b.Last, b.Append, b.Remove, b.EndEdit, b.CancelEdit };
            void Sync(object s, EventArgs e)
            {
                for (int i = 0; i < buttons.Length; i++) { strip.Items[i].Available = buttons[i].Visible; strip.Items[i].Enabled = buttons[i].Enabled; }
                strip.PerformLayout();
                strip.Invalidate();
            }
            Sync(null, null);
            foreach (var button in buttons) button.Changed += Sync;
            strip.Disposed += (s, e) => { foreach (var button in buttons) button.Changed -= Sync; };
            Controls.Add(navigatorStrip);
        }

        void NavigatorDefault(DevExpress.XtraEditors.NavigatorButtonType type)
        {
            if (!(MainView is DevExpress.XtraGrid.Views.Base.ColumnView view)) return;
            switch (type)
            {
                case DevExpress.XtraEditors.NavigatorButtonType.Remove: view.DeleteSelectedRows(); break;
                case DevExpress.XtraEditors.NavigatorButtonType.First: view.FocusedRowHandle = 0; break;
                case DevExpress.XtraEditors.NavigatorButtonType.Prev: view.FocusedRowHandle = Math.Max(0, view.FocusedRowHandle - 1); break;
                case DevExpress.XtraEditors.NavigatorButtonType.Next: view.FocusedRowHandle = view.FocusedRowHandle + 1; break;
                case DevExpress.XtraEditors.NavigatorButtonType.Last: view.FocusedRowHandle = view.RowCount - 1; break;
            }
        }
    }
}
