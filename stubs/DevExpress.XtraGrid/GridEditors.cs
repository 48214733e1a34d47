// Stand-in for DevExpress.XtraGrid (DevExpress's data grid), the lookup editors it holds: GridLookUpEdit
// and SearchLookUpEdit are combo boxes over Properties.DataSource, showing DisplayMember and holding the
// chosen row's ValueMember as EditValue; Properties.View is the grid view of the drop-down's columns.
using System;
using System.Collections;
using System.ComponentModel;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraGrid.Views.Grid;

namespace DevExpress.XtraEditors
{
    /// <summary>A lookup: a drop-down list of the data source's rows.</summary>
    public class LookUpEditBase : PopupBaseEdit
    {
        public LookUpEditBase()
        {
            var combo = (ComboBox)Inner;
            combo.DropDown += (s, e) => { Fill(); ShowPopup(); };
            combo.DropDownClosed += (s, e) => ClosePopup();
            combo.SelectionChangeCommitted += (s, e) => TakeValue(Properties.GetKeyValue(combo.SelectedIndex));
            Properties.Buttons.Clear();
        }

        protected override Control CreateInner() => new RowList { DropDownStyle = ComboBoxStyle.DropDown, Edit = this };
        protected override RepositoryItem CreateRepositoryItem() => new RepositoryItemLookUpEditBase();

        /// <summary>The lookup's list: a press on its arrow fills it first, as Mono opens no empty list.</summary>
        class RowList : ComboBox
        {
            internal LookUpEditBase Edit;
            protected override void OnMouseDown(MouseEventArgs e)
            {
                if (Items.Count == 0) Edit.Fill();
                base.OnMouseDown(e);
            }
        }

        /// <summary>Typed text picks the row whose display text it is; other text leaves EditValue alone.</summary>
        protected override void OnInnerTextChanged()
        {
            var row = Properties.GetRows().Cast<object>().FirstOrDefault(r => string.Equals(Convert.ToString(Properties.GetRowValue(r, Properties.DisplayMember)), Inner.Text, StringComparison.CurrentCultureIgnoreCase));
            if (row != null) TakeValue(Properties.GetRowValue(row, Properties.ValueMember));
        }
        public new RepositoryItemLookUpEditBase Properties => (RepositoryItemLookUpEditBase)base.Properties;

        /// <summary>Lists each row's display text; the row of EditValue is selected.</summary>
        void Fill()
        {
            var combo = (ComboBox)Inner;
            Updating = true;
            try
            {
                combo.Items.Clear();
                foreach (var row in Properties.GetRows()) combo.Items.Add(Convert.ToString(Properties.GetRowValue(row, Properties.DisplayMember)) ?? "");
                var rows = Properties.GetRows();
                int index = -1;
                for (int i = 0; i < rows.Count; i++) if (Equals(Properties.GetRowValue(rows[i], Properties.ValueMember), EditValue)) { index = i; break; }
                combo.SelectedIndex = index;
                if (index < 0) combo.Text = Properties.FormatEditValue(EditValue);
            }
            finally { Updating = false; }
        }

        protected override void ShowValue()
        {
            Updating = true;
            try { ((ComboBox)Inner).Text = Properties.FormatEditValue(EditValue); } finally { Updating = false; }
        }

        public object GetSelectedDataRow() => Properties.GetRowByKeyValue(EditValue);
        public object GetColumnValue(string fieldName) => Properties.GetRowValue(GetSelectedDataRow(), fieldName);
        public void RefreshEditValue() => ShowValue();
        public override string Text { get => Inner.Text; set => Inner.Text = value; }
        public event ProcessNewValueEventHandler ProcessNewValue;
    }

    public class LookUpEdit : LookUpEditBase
    {
        protected override RepositoryItem CreateRepositoryItem() => new RepositoryItemLookUpEdit();
        public new RepositoryItemLookUpEdit Properties => (RepositoryItemLookUpEdit)base.Properties;
    }

    public class GridLookUpEditBase : LookUpEditBase
    {
        protected override RepositoryItem CreateRepositoryItem() => new RepositoryItemGridLookUpEdit();
        public new RepositoryItemGridLookUpEditBase Properties => (RepositoryItemGridLookUpEditBase)base.Properties;
    }

    public class GridLookUpEdit : GridLookUpEditBase
    {
        public new RepositoryItemGridLookUpEdit Properties => (RepositoryItemGridLookUpEdit)base.Properties;
    }

    public class SearchLookUpEdit : GridLookUpEditBase
    {
        protected override RepositoryItem CreateRepositoryItem() => new RepositoryItemSearchLookUpEdit();
        public new RepositoryItemSearchLookUpEdit Properties => (RepositoryItemSearchLookUpEdit)base.Properties;
    }
}

namespace DevExpress.XtraEditors.Repository
{
    /// <summary>A grid lookup's settings: the drop-down's view and how it searches.</summary>
    public class RepositoryItemGridLookUpEditBase : RepositoryItemLookUpEditBase
    {
        GridView view;
        public GridView View { get => view ?? (view = new GridView()); set => view = value; }
        public GridView PopupView { get => View; set => View = value; }
        public GridLookUpSearchMode SearchMode { get; set; }
        public bool AutoComplete { get; set; }
        public bool ShowClearButton { get; set; } = true;
    }

    public class RepositoryItemGridLookUpEdit : RepositoryItemGridLookUpEditBase { }

    public class RepositoryItemSearchLookUpEdit : RepositoryItemGridLookUpEditBase
    {
        public FindMode PopupFindMode { get; set; }
        public bool ShowAddNewButton { get; set; }
    }
}

namespace DevExpress.XtraEditors.Popup
{
    /// <summary>The drop-down form of a grid lookup: the form that holds the lookup's grid.</summary>
    public class PopupGridLookUpEditForm : System.Windows.Forms.Form
    {
        public GridLookUpEdit OwnerEdit { get; set; }
    }
}
