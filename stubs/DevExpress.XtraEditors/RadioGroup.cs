// Stand-in for DevExpress.XtraEditors: what 017 AlroNex calls. RadioGroup: one Windows Forms radio button per
// item of Properties.Items; the checked item's Value is EditValue. Then members on editors other files declare.
using System;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraEditors
{
    public class RadioGroup : BaseEdit
    {
        protected override Control CreateInner() => new FlowLayoutPanel { FlowDirection = FlowDirection.TopDown, WrapContents = false };
        protected override RepositoryItem CreateRepositoryItem() => new RepositoryItemRadioGroup();
        public new RepositoryItemRadioGroup Properties => (RepositoryItemRadioGroup)base.Properties;

        /// <summary>The index of the item whose Value is EditValue, -1 for none; setting it takes that item's Value.</summary>
        public int SelectedIndex
        {
            get => Properties.Items.FindIndex(i => Equals(i.Value, EditValue));
            set => EditValue = value >= 0 && value < Properties.Items.Count ? Properties.Items[value].Value : null;
        }

        public event EventHandler SelectedIndexChanged;

        protected override void OnEditValueChanged()
        {
            base.OnEditValueChanged();
            SelectedIndexChanged?.Invoke(this, EventArgs.Empty);
        }

        /// <summary>Builds the radio buttons again when the items changed, and checks the one of EditValue.</summary>
        protected override void ShowValue()
        {
            var panel = (FlowLayoutPanel)Inner;
            var items = Properties.Items;
            if (panel.Controls.Count != items.Count || panel.Controls.Cast<Control>().Where((c, i) => c.Tag != items[i]).Any())
            {
                panel.Controls.Clear();
                foreach (var item in items)
                {
                    var button = new RadioButton { Text = item.Description, Tag = item, AutoSize = true };
                    button.CheckedChanged += (s, e) => { if (button.Checked) TakeValue(((RadioGroupItem)button.Tag).Value); };
                    panel.Controls.Add(button);
                }
            }
            Updating = true;
            try { foreach (RadioButton b in panel.Controls) b.Checked = Equals(((RadioGroupItem)b.Tag).Value, EditValue); }
            finally { Updating = false; }
        }

        protected override void OnLayout(LayoutEventArgs levent)
        {
            if (Inner != null && Inner.Controls.Count != Properties.Items.Count) ShowValue();
            base.OnLayout(levent);
        }
    }
}

namespace DevExpress.XtraEditors.Repository
{
    public partial class RepositoryItem
    {
        int eventLocks;
        /// <summary>While locked (LockEvents without its UnLockEvents), the editor raises no EditValueChanged.</summary>
        public bool EventsLocked => eventLocks > 0;
        public void LockEvents() => eventLocks++;
        public void UnLockEvents() { if (eventLocks > 0) eventLocks--; }
    }
}

namespace DevExpress.XtraEditors.Controls
{
    public partial class CheckedListBoxItemCollection
    {
        public void Add(object value, string description, CheckState state, bool enabled) =>
            base.Add(new CheckedListBoxItem(value, description, state) { Enabled = enabled });
    }
}

namespace DevExpress.XtraEditors
{
    public partial class CheckedListBoxControl
    {
        public int ItemCount => Items.Count;

        /// <summary>The list shows Items: filled from them when it is shown and when an index is set (after a move).</summary>
        void ShowItems()
        {
            base.Items.Clear();
            foreach (var item in Items) base.Items.Add(item, item.CheckState);
        }

        protected override void OnVisibleChanged(EventArgs e)
        {
            if (Visible) ShowItems();
            base.OnVisibleChanged(e);
        }

        public new int SelectedIndex
        {
            get => base.SelectedIndex;
            set { ShowItems(); base.SelectedIndex = value; }
        }

        protected override void OnItemCheck(ItemCheckEventArgs ice)
        {
            base.OnItemCheck(ice);
            // by position: the collection's own indexer finds an item by its value
            if (ice.Index < Items.Count) ((System.Collections.Generic.List<CheckedListBoxItem>)Items)[ice.Index].CheckState = ice.NewValue;
        }
    }

    public partial class ProgressBarControl
    {
        public bool ShowProgressInTaskBar { get; set; }
    }
}
