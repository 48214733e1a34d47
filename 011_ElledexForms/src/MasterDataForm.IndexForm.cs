/*
 * Shows a check-list dialog over a list of index entries. AddIndexList ticks each entry whose name
 * appears in the given selection and binds the list to the grid. After the user edits,
 * GetIndexList joins the ticked names into a new selection. AddIndexList must run before
 * GetIndexList, since GetIndexList reads the list that AddIndexList stores.
 */
using System;
using System.ComponentModel;
using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraGrid;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Grid;
using Elledex.Core.Items;

namespace Elledex.Forms
{
    /// <summary>
    /// The master data's choice of index entries (or address fields): every entry in a list with a check column;
    /// the checked ones make the selection (names separated by ';', as the index lookups read it).
    /// </summary>
    public class MasterDataIndexForm : DevExpress.XtraEditors.XtraForm
    {
        public GridControl IndexGridControl { get; } = new GridControl { Dock = DockStyle.Fill };
        public GridView IndexGridView { get; } = new GridView();
        public GridColumn colSelected { get; } = new GridColumn { Caption = "Auswahl", FieldName = "Selected", Visible = true, VisibleIndex = 0 };
        public GridColumn colName { get; } = new GridColumn { Caption = "Name", FieldName = "Name", Visible = true, VisibleIndex = 1 };
        /// <summary>
        /// Holds the caller's list itself, not a copy: AddIndexList sets Selected on its entries
        /// and GetIndexList reads them, so the caller's objects keep the ticks.
        /// </summary>
        private BindingList<MasterData.Index> indexes;

        public MasterDataIndexForm()
        {
            Text = "Auswahl";
            StartPosition = FormStartPosition.CenterParent;
            Size = new System.Drawing.Size(400, 500);
            IndexGridControl.MainView = IndexGridView;
            IndexGridView.GridControl = IndexGridControl;
            IndexGridView.Columns.AddRange(new[] { colSelected, colName });
            colName.OptionsColumn.AllowEdit = false;
            var buttons = new FlowLayoutPanel { Dock = DockStyle.Bottom, FlowDirection = FlowDirection.RightToLeft, AutoSize = true };
            var ok = new Button { Text = "OK", DialogResult = DialogResult.OK };
            var cancel = new Button { Text = "Abbrechen", DialogResult = DialogResult.Cancel };
            // With right-to-left flow, the first control added sits rightmost, so Abbrechen
            // appears to the right of OK.
            buttons.Controls.AddRange(new Control[] { cancel, ok });
            Controls.Add(IndexGridControl);
            Controls.Add(buttons);
            AcceptButton = ok;
            CancelButton = cancel;
        }

        /// <summary>Lists the entries, those of the selection checked.</summary>
        public void AddIndexList(BindingList<MasterData.Index> allIndexes, MasterData.IndexList indexList)
        {
            indexes = allIndexes;
            // Example: " A; B" yields "A" and "B". A null list or an empty string yields one empty
            // name, which ticks only an entry whose name is empty. Matching is exact and
            // case-sensitive.
            var selected = (indexList?.SelectionString ?? "").Split(';').Select(s => s.Trim()).ToList();
            // Every entry is assigned, so ticks left over from an earlier call are cleared.
            foreach (var index in indexes)
                index.Selected = selected.Contains(index.Name);
            IndexGridControl.DataSource = indexes;
        }

        /// <summary>The checked entries as a selection.</summary>
        public MasterData.IndexList GetIndexList() =>
            new MasterData.IndexList { SelectionString = string.Join(";", indexes.Where(i => i.Selected).Select(i => i.Name)) };
    }
}
