/*
 * Keeps a set of ticked row objects for a grid view and shows it through an unbound boolean column
 * added in front of the other columns. The grid reads each tick through CustomUnboundColumnData,
 * which is answered from Selection. A user's click comes back through the same event to SelectRow.
 * Changes go through Changed, which repaints the grid and reports the new count to
 * SelectionCountChanged listeners.
 */
using System;
using System.Collections;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Base;
using DevExpress.XtraGrid.Views.Grid;

namespace Elledex.Forms
{
    /// <summary>
    /// The check-mark selection of a grid view: an unbound check column whose ticks mark rows, independent of
    /// the focused or selected rows. Selection holds the marked row objects.
    /// </summary>
    public class GridCheckMarksSelection
    {
        public GridCheckMarksSelection(GridView view)
        {
            View = view;
            CheckMarkColumn = new GridColumn { FieldName = "CheckMarkSelection", Name = "CheckMarkSelection", Caption = " ", Visible = true, UnboundType = DevExpress.Data.UnboundColumnType.Boolean };
            view.Columns.Add(CheckMarkColumn);
            // Setting this after the column is added to the view puts the check column leftmost.
            CheckMarkColumn.VisibleIndex = 0;
            view.CustomUnboundColumnData += View_CustomUnboundColumnData;
        }

        public GridView View { get; }
        public GridColumn CheckMarkColumn { get; }
        /// <summary>
        /// Holds row objects rather than row handles, so a tick stays with its row when sorting or
        /// filtering changes the handles.
        /// </summary>
        public ArrayList Selection { get; } = new ArrayList();
        public int SelectedCount => Selection.Count;

        public event EventHandler<SelectionCountChangedEventArgs> SelectionCountChanged;

        public bool IsRowSelected(int rowHandle) => IsRowSelected(View.GetRow(rowHandle));

        public bool IsRowSelected(object row) => row != null && Selection.Contains(row);

        public void SelectRow(int rowHandle, bool select) => SelectRow(View.GetRow(rowHandle), select);

        public void SelectRow(object row, bool select)
        {
            // Returns early on a null row or an unchanged state, so no repaint or event fires for
            // a no-op.
            if (row == null || IsRowSelected(row) == select) return;
            if (select) Selection.Add(row); else Selection.Remove(row);
            Changed();
        }

        /// <summary>Ticks every row the view shows (its filter applied).</summary>
        public void SelectAll()
        {
            // DataRowCount covers only the rows that pass the current filter, so hidden rows stay
            // unticked. Changed still runs even when no row was added.
            for (int i = 0; i < View.DataRowCount; i++)
            {
                var row = View.GetRow(i);
                if (row != null && !Selection.Contains(row)) Selection.Add(row);
            }
            Changed();
        }

        public void ClearSelection()
        {
            // An already empty selection raises no event and causes no repaint.
            if (Selection.Count == 0) return;
            Selection.Clear();
            Changed();
        }

        void Changed()
        {
            View.GridControl?.Refresh();
            SelectionCountChanged?.Invoke(this, new SelectionCountChangedEventArgs(SelectedCount));
        }

        void View_CustomUnboundColumnData(object sender, CustomColumnDataEventArgs e)
        {
            if (e.Column != CheckMarkColumn) return;
            // When the grid sets data, a null or non-boolean value counts as unticking, because
            // the pattern match yields false.
            if (e.IsGetData)
                e.Value = IsRowSelected(e.Row);
            else
                SelectRow(e.Row, e.Value is bool b && b);
        }

        public class SelectionCountChangedEventArgs : EventArgs
        {
            public SelectionCountChangedEventArgs(int count) { Count = count; }
            public int Count { get; }
        }
    }
}
