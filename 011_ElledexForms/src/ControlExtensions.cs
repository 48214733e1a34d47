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

        /// <summary>The control as T; throws where it isn't one.</summary>
        public static T Cast<T>(this Control control) => (T)(object)control;
    }
}
