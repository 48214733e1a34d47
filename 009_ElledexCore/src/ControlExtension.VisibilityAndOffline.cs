using DevExpress.XtraBars;

namespace Elledex.Core
{
    public static partial class ControlExtension
    {
        /// <summary>Shows or hides a ribbon or bar item (the ribbons show a command only to the users it is meant for).</summary>
        public static void SetVisibility(this BarItem item, bool visible) =>
            item.Visibility = visible ? BarItemVisibility.Always : BarItemVisibility.Never;

        /// <summary>A window opened while Outlook works offline says so in its title, after the form has set it.</summary>
        public static void CheckOfflineModus(this System.Windows.Forms.Form form)
        {
            const string suffix = " (Offline-Modus)";
            if (Common.OutlookInstance?.Session?.Offline == true && !form.Text.EndsWith(suffix))
                form.Text += suffix;
        }
    }
}
