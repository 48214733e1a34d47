/*
 * Registers a custom bar button item type and its link type with the DevExpress "Skin" paint
 * style, so that style can look up the view info and painter to use for them; the static
 * RegisterCustomItems does all the work.
 */
using DevExpress.XtraBars.Painters;
using DevExpress.XtraBars.Styles;
using DevExpress.XtraBars.ViewInfo;
using Elledex.Core.Items;
using PostSharp.Patterns.Diagnostics;

namespace Elledex.Forms
{
    class ItemRegistrationHelper
    {
        public ItemRegistrationHelper()
        {
        }

        public static void RegisterCustomItems()
        {
            BarManagerPaintStyle paintSkin = null;

            paintSkin = DevExpress.XtraBars.BarAndDockingController.Default.PaintStyles["Skin"];

            // Drawing reuses the stock button link view info and an Office2003 link painter bound
            // to this same skin style.
            paintSkin.ItemInfoCollection.Add(
                new BarItemInfo(
                    "BarButtonItemAlwaysTooltipAllowed",
                    "BarButtonItemAlwaysTooltipAllowed",
                    0,
                    typeof(BarButtonItemAlwaysTooltipAllowed),
                    typeof(BarButtonItemAlwaysTooltipAllowedLink),
                    typeof(BarButtonLinkViewInfo),
                    new BarButtonOffice2003LinkPainter(paintSkin),
                    true,
                    true));
        }
    }
}
