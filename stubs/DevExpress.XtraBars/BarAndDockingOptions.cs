// Stand-in for DevExpress.XtraBars, the members 013 (Postbuch) sets in its designers: an item's category,
// the sides a dock panel may dock to, the docking look of a bar and docking controller.
using System;

namespace DevExpress.XtraBars
{
    public partial class BarItem
    {
        public Guid CategoryGuid { get; set; }
    }

    public partial class BarAndDockingController
    {
        public BarAndDockingControllerPropertiesDocking PropertiesDocking { get; } = new BarAndDockingControllerPropertiesDocking();
    }

    public class BarAndDockingControllerPropertiesDocking
    {
        public Docking2010.Views.DockingViewStyle ViewStyle { get; set; }
    }
}

namespace DevExpress.XtraBars.Docking
{
    public partial class DockPanelOptions
    {
        public bool AllowDockTop { get; set; } = true;
        public bool AllowDockBottom { get; set; } = true;
    }
}

namespace DevExpress.XtraBars.Docking2010.Views
{
    public enum DockingViewStyle { Default, Classic, Light }
}
