using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraBars.Ribbon;

namespace Elledex.Forms
{
    /// <summary>Helpers the screens call on controls: the ribbon style the user chose, a control tree as a list, a control's parent cast.</summary>
    public static class ControlExtensions
    {
        /// <summary>
        /// A captioned layout group whose items each hold one editor under its caption (the written layouts of the
        /// contact and bulk-change forms); a name the designer gave the group or an item stays.
        /// </summary>
        internal static void AddFields(this DevExpress.XtraLayout.LayoutControl layout, DevExpress.XtraLayout.LayoutControlGroup group, string text, params (DevExpress.XtraLayout.LayoutControlItem item, Control control, string name, string caption)[] items)
        {
            group.Text = text;
            if (string.IsNullOrEmpty(group.Name)) group.Name = "LayoutControlGroup" + text;
            foreach (var (item, control, name, caption) in items)
            {
                control.Name = name;
                if (string.IsNullOrEmpty(item.Name)) item.Name = name + "item";
                item.Text = caption;
                item.TextVisible = caption != "" && !(control is DevExpress.XtraEditors.CheckEdit);
                group.AddItem(item);
                layout.Controls.Add(control);
                item.Control = control;
            }
        }

        static string RibbonStylePath => Path.Combine(FormSettingsExtensions.GetFormSettingsFolderPath(false), "RibbonStyle.txt");

        /// <summary>Keeps the ribbon's style for the user, so every screen's ribbon opens in it (LoadRibbonStyle).</summary>
        public static void SaveRibbonStyle(this RibbonControl ribbon)
        {
            Directory.CreateDirectory(Path.GetDirectoryName(RibbonStylePath));
            File.WriteAllText(RibbonStylePath, ribbon.RibbonStyle.ToString());
        }

        /// <summary>Gives the ribbon the style the user kept last; without one it stays as it is.</summary>
        public static void LoadRibbonStyle(this RibbonControl ribbon)
        {
            if (File.Exists(RibbonStylePath) && Enum.TryParse(File.ReadAllText(RibbonStylePath).Trim(), out RibbonControlStyle style))
                ribbon.RibbonStyle = style;
        }

        /// <summary>All controls of the collection and, depth first, the controls inside them.</summary>
        public static List<Control> ExtractAll(this Control.ControlCollection controls) =>
            controls.Cast<Control>().SelectMany(c => new[] { c }.Concat(c.Controls.ExtractAll())).ToList();

        /// <summary>The most windows the program keeps open at once.</summary>
        public const int MaxOpenForms = 30;

        /// <summary>Whether another window may open; past MaxOpenForms the user is asked to close some first.</summary>
        public static bool CheckOpenForms(this FormCollection forms)
        {
            if (forms.Count < MaxOpenForms) return true;
            Elledex.Core.ControlExtension.ShowMsgBox($"Es sind bereits {forms.Count} Fenster geöffnet. Bitte schließen Sie zuerst einige davon.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
            return false;
        }

        /// <summary>Gives every dock panel of the manager the visibility (e.g. auto-hide in touch mode).</summary>
        public static void SetVisibilityToDockPanels(this DevExpress.XtraBars.Docking.DockManager dockManager, DevExpress.XtraBars.Docking.DockVisibility visibility)
        {
            foreach (var panel in dockManager.Panels.ToList())
                panel.Visibility = visibility;
        }

        /// <summary>The control as T; throws where it isn't one.</summary>
        public static T Cast<T>(this Control control) => (T)(object)control;
    }
}
