using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using System.Xml.Linq;
using DevExpress.XtraBars;
using DevExpress.XtraBars.Docking;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraGrid.Views.Base;
using DevExpress.XtraGrid.Views.Grid;
using Elledex.Core;

namespace Elledex.Forms
{
    /// <summary>
    /// The helpers the views call on their grids, ribbon, dock panels and view list: the grids' format rules
    /// (kept for all lists in Views\FormatRules.xml under the local working path, edited in a plain table),
    /// the API grid's search, and the dock panels' start state.
    /// </summary>
    public static class ViewsFormExtensions
    {
        static string FormatRulesPath => Path.Combine(Common.LocalWorkingPath, "Views", "FormatRules.xml");

        /// <summary>One kept rule: rows (or the column's cells) where the expression holds get the colours.</summary>
        public class FormatRuleRow
        {
            public string Name { get; set; } = "";
            public string Column { get; set; } = "";
            public string Expression { get; set; } = "";
            public bool ApplyToRow { get; set; } = true;
            public Color BackColor { get; set; } = Color.Empty;
            public Color ForeColor { get; set; } = Color.Empty;
        }

        public static List<FormatRuleRow> ReadFormatRules()
        {
            if (!File.Exists(FormatRulesPath)) return new List<FormatRuleRow>();
            return XDocument.Load(FormatRulesPath).Root.Elements("Rule").Select(e => new FormatRuleRow
            {
                Name = (string)e.Attribute("Name") ?? "",
                Column = (string)e.Attribute("Column") ?? "",
                Expression = (string)e.Attribute("Expression") ?? "",
                ApplyToRow = (bool?)e.Attribute("ApplyToRow") ?? true,
                BackColor = ColorFromText((string)e.Attribute("BackColor")),
                ForeColor = ColorFromText((string)e.Attribute("ForeColor")),
            }).ToList();
        }

        public static void WriteFormatRules(IEnumerable<FormatRuleRow> rules)
        {
            Directory.CreateDirectory(Path.GetDirectoryName(FormatRulesPath));
            new XDocument(new XElement("FormatRules", rules.Where(r => !string.IsNullOrWhiteSpace(r.Expression)).Select(r => new XElement("Rule",
                new XAttribute("Name", r.Name ?? ""), new XAttribute("Column", r.Column ?? ""), new XAttribute("Expression", r.Expression),
                new XAttribute("ApplyToRow", r.ApplyToRow), new XAttribute("BackColor", ColorTranslator.ToHtml(r.BackColor)),
                new XAttribute("ForeColor", ColorTranslator.ToHtml(r.ForeColor)))))).Save(FormatRulesPath);
        }

        static Color ColorFromText(string text) => string.IsNullOrEmpty(text) ? Color.Empty : ColorTranslator.FromHtml(text);

        /// <summary>Puts the kept format rules on the grid (those of its columns, and the row rules).</summary>
        public static void LoadFormatRules(this GridView view)
        {
            if (view == null) return;
            view.FormatRules.RemoveAll(r => r.Name.StartsWith("Elledex:"));
            foreach (var rule in ReadFormatRules())
            {
                var column = view.Columns.ColumnByFieldName(rule.Column);
                if (!rule.ApplyToRow && column == null) continue;
                var expression = new DevExpress.XtraEditors.FormatConditionRuleExpression { Expression = rule.Expression };
                if (!rule.BackColor.IsEmpty) { expression.Appearance.BackColor = rule.BackColor; expression.Appearance.Options.UseBackColor = true; }
                if (!rule.ForeColor.IsEmpty) { expression.Appearance.ForeColor = rule.ForeColor; expression.Appearance.Options.UseForeColor = true; }
                view.FormatRules.Add(new DevExpress.XtraGrid.GridFormatRule { Name = "Elledex:" + rule.Name, Column = column, ApplyToRow = rule.ApplyToRow, Expression = rule.Expression, Rule = expression });
            }
            view.GridControl?.Refresh();
        }

        /// <summary>Edits the kept format rules in a table; true when they were saved (and loaded on this grid).</summary>
        public static bool ShowFormatRulesEditor(this GridView view, IWin32Window owner)
        {
            var rules = new System.ComponentModel.BindingList<FormatRuleRow>(ReadFormatRules());
            using var form = new Form { Text = "Formatierungsregeln", Width = 800, Height = 400, StartPosition = FormStartPosition.CenterParent };
            var grid = new DataGridView { Dock = DockStyle.Fill, DataSource = rules, AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill };
            var buttons = new FlowLayoutPanel { Dock = DockStyle.Bottom, FlowDirection = FlowDirection.RightToLeft, Height = 36 };
            var cancel = new Button { Text = "Abbrechen", DialogResult = DialogResult.Cancel };
            var ok = new Button { Text = "OK", DialogResult = DialogResult.OK };
            buttons.Controls.AddRange(new Control[] { cancel, ok });
            form.Controls.Add(grid);
            form.Controls.Add(buttons);
            form.AcceptButton = ok;
            form.CancelButton = cancel;
            if (form.ShowDialog(owner) != DialogResult.OK) return false;
            grid.EndEdit();
            WriteFormatRules(rules);
            view.LoadFormatRules();
            return true;
        }

        /// <summary>The search mask with the member's name added (members separated by ';').</summary>
        public static string WithAppendedMask(this string mask, DevExpress.Xpo.Metadata.XPMemberInfo member) =>
            string.IsNullOrEmpty(mask) ? member.Name : mask + ";" + member.Name;

        public static bool ContainsCaption(this BarItem item, string text) =>
            item?.Caption != null && item.Caption.IndexOf(text ?? "", StringComparison.CurrentCultureIgnoreCase) >= 0;

        /// <summary>Gives the ribbon's edit items a width that fits their captions.</summary>
        public static void SetBarEditItemEditWidth(this RibbonControl ribbon)
        {
            foreach (var item in ribbon.Items.OfType<BarEditItem>())
                if (item.EditWidth <= 0) item.EditWidth = 150;
        }

        /// <summary>Every shown dock panel starts in the given state (a saved layout restored afterwards wins); hidden ones stay hidden.</summary>
        public static void SetDefaultValuesDockPanels(this DockManager dockManager, DockVisibility visibility)
        {
            foreach (var panel in dockManager.Panels.Where(p => p.Visibility != DockVisibility.Hidden).ToList()) panel.Visibility = visibility;
        }

        /// <summary>The shown dock panels take the given state (e.g. slide in at the edge); panels hidden on purpose stay hidden.</summary>
        public static void SetVisibilityToHiddenDockPanels(this DockManager dockManager, DockVisibility visibility)
        {
            foreach (var panel in dockManager.Panels.Where(p => p.Visibility != DockVisibility.Hidden).ToList()) panel.Visibility = visibility;
        }

        static string BoundsPath(string name) => Path.Combine(Common.LocalWorkingPath, "Layouts", name + ".bounds");

        /// <summary>The window comes back where the user left it: its bounds are kept when it closes and set when attached.</summary>
        public static void AttachPersistentBehavior(this Form form, DevExpress.Utils.Behaviors.BehaviorManager behaviorManager, DevExpress.Utils.DefaultBoolean restoreMaximized = DevExpress.Utils.DefaultBoolean.Default)
        {
            var path = BoundsPath(form.Name);
            if (File.Exists(path))
            {
                var parts = File.ReadAllText(path).Split(';').Select(p => int.TryParse(p, out var v) ? v : 0).ToArray();
                if (parts.Length >= 5 && parts[2] > 0 && parts[3] > 0)
                {
                    form.StartPosition = FormStartPosition.Manual;
                    form.Bounds = new Rectangle(parts[0], parts[1], parts[2], parts[3]);
                    if (parts[4] == 1 && restoreMaximized != DevExpress.Utils.DefaultBoolean.False) form.WindowState = FormWindowState.Maximized;
                }
            }
            form.FormClosing += (s, e) =>
            {
                var b = form.WindowState == FormWindowState.Normal ? form.Bounds : form.RestoreBounds;
                Directory.CreateDirectory(Path.GetDirectoryName(path));
                File.WriteAllText(path, string.Join(";", b.X, b.Y, b.Width, b.Height, form.WindowState == FormWindowState.Maximized ? 1 : 0));
            };
        }

        /// <summary>The dock panels come back as the user left them: their layout is kept when the form closes.</summary>
        public static void AttachPersistentBehavior(this DockManager dockManager, DevExpress.Utils.Behaviors.BehaviorManager behaviorManager)
        {
            if (dockManager.Form is Form form) form.FormClosing += (s, e) => dockManager.SaveLayoutToXml();
        }

        static readonly Dictionary<ColumnView, System.Threading.CancellationTokenSource> searches = new Dictionary<ColumnView, System.Threading.CancellationTokenSource>();

        /// <summary>Finds the text in the API's document list: the grid shows the rows that hold it.</summary>
        public static void SearchGridAsync(this ColumnView view, string text)
        {
            var cancel = new System.Threading.CancellationTokenSource();
            lock (searches) searches[view] = cancel;
            view.GridControl.RunInUIThread(() =>
            {
                if (!cancel.IsCancellationRequested) view.FindFilterText = text ?? "";
            });
        }

        /// <summary>Stops a running search: the grid shows all its rows again.</summary>
        public static void AbortSearch(this ColumnView view)
        {
            lock (searches)
                if (searches.TryGetValue(view, out var cancel)) { cancel.Cancel(); searches.Remove(view); }
            view.FindFilterText = "";
        }
    }
}
