using DevExpress.XtraBars;

namespace Elledex.Core
{
    public static partial class ControlExtension
    {
        /// <summary>Shows or hides a ribbon or bar item (the ribbons show a command only to the users it is meant for).</summary>
        public static void SetVisibility(this BarItem item, bool visible) =>
            item.Visibility = visible ? BarItemVisibility.Always : BarItemVisibility.Never;
    }
}
