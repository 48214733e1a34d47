using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraBars;
using DevExpress.XtraBars.Docking;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraGrid.Views.Base;
using DevExpress.XtraGrid.Views.Grid;
using Elledex.Core;

namespace Elledex.Forms
{
    /// <summary>
    /// The helpers the views call on their grids, ribbon, dock panels and view list: the grids' shared format
    /// conditions, the API grid's search, and the dock panels' start state.
    /// </summary>
    public static class ViewsFormExtensions
    {
        /// <summary>The name the lists use for loading the shared format conditions (FormatConditionExtensions).</summary>
        public static void LoadFormatRules(this GridView view) => view?.LoadFormatConditions();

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
