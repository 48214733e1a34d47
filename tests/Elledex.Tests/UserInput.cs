using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraLayout;
using Xunit;

namespace Elledex.Tests
{
    /// <summary>
    /// What a user does on a screen: a ribbon button clicked by its caption, a text typed into the editor that
    /// stands under a caption. A blank, hidden, covered or misplaced control fails the step. Runs on the interface thread.
    /// </summary>
    internal static class UserInput
    {
        /// <summary>Clicks the visible, enabled ribbon or menu item of the form that shows this caption.</summary>
        public static void Click(Form form, string caption)
        {
            var item = Items(form).FirstOrDefault(i => i.Text == caption && i.Available && i.Enabled);
            Assert.True(item != null, "no item '" + caption + "' in " + form.Name + ": " + string.Join(" | ", Items(form).Where(i => i.Available).Select(i => i.Text)));
            if (item is ToolStripSplitButton split) split.PerformButtonClick(); else item.PerformClick();
        }

        /// <summary>The items of the form's tool strips (the ribbon's pages, its application menu) and of their drop-downs.</summary>
        private static System.Collections.Generic.IEnumerable<ToolStripItem> Items(Form form) =>
            Controls(form).OfType<ToolStrip>().Where(s => s.Visible || s.Parent is TabPage).SelectMany(s => Expand(s.Items.Cast<ToolStripItem>()));

        /// <summary>
        /// What the user reads on the form's ribbon: the page headers it shows, then each item of the shown page, an edit box
        /// by the caption beside it and its buttons ("" for a blank item or an unlabelled box).
        /// </summary>
        public static System.Collections.Generic.List<string> RibbonTexts(Form form)
        {
            var tabs = Controls(form).OfType<TabControl>().First(t => t.TabPages.Cast<TabPage>().Any(p => p.Controls.OfType<ToolStrip>().Any()));
            var texts = tabs.ItemSize.Height > 1 ? tabs.TabPages.Cast<TabPage>().Select(p => p.Text).ToList() : new System.Collections.Generic.List<string>();
            ToolStripItem before = null;
            foreach (var item in tabs.SelectedTab.Controls.OfType<ToolStrip>().Single().Items.Cast<ToolStripItem>().Where(i => i.Available && !(i is ToolStripSeparator)))
            {
                if (item is ToolStripControlHost host)
                {
                    // Its caption stands in the box's host, or just before it.
                    if (!(before is ToolStripLabel)) texts.Add(string.Concat(host.Control.Controls.OfType<Label>().Select(l => l.Text)));
                    texts.AddRange(Controls(host.Control).OfType<Button>().Select(b => b.Text));
                }
                else texts.Add(item.Text);
                before = item;
            }
            return texts;
        }

        private static System.Collections.Generic.IEnumerable<ToolStripItem> Expand(System.Collections.Generic.IEnumerable<ToolStripItem> items)
        {
            foreach (var item in items)
            {
                yield return item;
                if (item is ToolStripDropDownItem drop)
                {
                    // The drop-down is filled as it opens.
                    drop.ShowDropDown();
                    foreach (var sub in Expand(drop.DropDownItems.Cast<ToolStripItem>().ToList())) yield return sub;
                    drop.HideDropDown();
                }
            }
        }

        private static System.Collections.Generic.IEnumerable<Control> Controls(Control parent) =>
            parent.Controls.Cast<Control>().SelectMany(c => new[] { c }.Concat(Controls(c)));

        /// <summary>
        /// Types into the editor under the caption: its tab is selected first, as a click on the tab's header does;
        /// the editor must show inside the layout, beside its caption, over no other control.
        /// </summary>
        public static void Type(LayoutControl layout, string caption, string text)
        {
            var input = Field(layout, caption);
            input.Focus();
            input.Text = text;
            // Leaving the editor validates it, as the next click does.
            layout.FindForm()?.Validate();
        }

        /// <summary>Ticks or clears the check box with this caption in the layout.</summary>
        public static void Tick(LayoutControl layout, string caption)
        {
            // As a click on the box turns it (Mono's click sets CheckState).
            var box = (CheckBox)Field(layout, caption);
            box.CheckState = box.Checked ? CheckState.Unchecked : CheckState.Checked;
        }

        /// <summary>The input control of the field under the caption (a check box under its own caption), where the user can reach it.</summary>
        private static Control Field(LayoutControl layout, string caption)
        {
            var item = layout.Items.OfType<LayoutControlItem>().SingleOrDefault(i => i.Text == caption || (i.Text == "" || !i.TextVisible) && i.Control is DevExpress.XtraEditors.CheckEdit c && c.Text == caption);
            Assert.True(item != null, "no field '" + caption + "'");
            for (BaseLayoutItem page = item; page != null; page = page.Parent)
                if (page is LayoutControlGroup group && group.Parent == null && layout.Root != group)
                    TabOf(layout, group).SelectedTabPage = group;
            layout.PerformLayout();
            var editor = item.Control;
            Assert.True(editor.Visible && editor.Parent == layout, caption + ": not shown in the layout");
            var bounds = editor.Bounds;
            Assert.True(bounds.Left >= 0 && bounds.Right <= layout.ClientSize.Width && bounds.Width > 20 && bounds.Height >= 15, caption + ": outside the layout " + bounds);
            var covered = layout.Controls.Cast<Control>().FirstOrDefault(c => c != editor && c.Visible && c.Bounds.IntersectsWith(bounds));
            Assert.True(covered == null, caption + ": covered by " + covered?.Name + " '" + covered?.Text + "'");
            return Controls(editor).FirstOrDefault(c => c is TextBoxBase || c is ComboBox || c is CheckBox) ?? editor;
        }

        /// <summary>Types into the focused row's cell under the column header, as a user does after clicking it.</summary>
        public static void TypeCell(DevExpress.XtraGrid.GridControl grid, string header, string text)
        {
            var table = Controls(grid).OfType<DataGridView>().Single();
            var column = table.Columns.Cast<DataGridViewColumn>().Single(c => c.HeaderText == header && c.Visible);
            table.CurrentCell = table.Rows[table.CurrentCell?.RowIndex ?? table.Rows.Count - 1].Cells[column.Index];
            Assert.True(table.BeginEdit(true), header + ": the cell takes no input");
            table.EditingControl.Text = text;
            Assert.True(table.EndEdit(), header + ": the input is refused");
        }

        /// <summary>Clicks the check box in the focused row's cell under the column header.</summary>
        public static void TickCell(DevExpress.XtraGrid.GridControl grid, string header)
        {
            var table = Controls(grid).OfType<DataGridView>().Single();
            var column = table.Columns.Cast<DataGridViewColumn>().Single(c => c.HeaderText == header && c.Visible);
            Assert.True(column is DataGridViewCheckBoxColumn, header + ": no check box in the cell");
            table.CurrentCell = table.Rows[table.CurrentCell?.RowIndex ?? table.Rows.Count - 1].Cells[column.Index];
            // As the grid takes a click on the box.
            typeof(DataGridView).GetMethod("OnCellContentClick", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic)
                .Invoke(table, new object[] { new DataGridViewCellEventArgs(column.Index, table.CurrentCell.RowIndex) });
        }

        private static TabbedControlGroup TabOf(LayoutControl layout, LayoutControlGroup page) =>
            layout.Items.OfType<TabbedControlGroup>().Single(t => t.TabPages.Contains(page));
    }
}
