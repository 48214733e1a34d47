/*
 * Attaches an accordion menu to a given ribbon by creating an AccordionMenu, assigning the ribbon
 * to it, then initializing it.
 */
using DevExpress.XtraBars;
using DevExpress.XtraBars.Docking;
using Microsoft.VisualBasic;
using System.Windows.Forms;

namespace Elledex.Forms
{
    internal static class AccordionExtensions
    {
        public static void AddAccordionMenu(DevExpress.XtraBars.Ribbon.RibbonControl ribbon)
        {
            {
                AccordionMenu argribbon = new AccordionMenu();
                argribbon.RibbonControl1 = ribbon;
                // Initialization runs only after the ribbon has been assigned.
                argribbon.Initalize();
            }
        }
    }
}
