// Stand-in for DevExpress.XtraBars (DevExpress's bars): the paint style registry where custom bar items
// are registered (kept as a list; the Windows Forms tool strips draw every item the same way).
using System;
using System.Collections.Generic;

namespace DevExpress.XtraBars.Styles
{
    public class BarManagerPaintStyle
    {
        public BarManagerPaintStyle(string name) { Name = name; }
        public string Name { get; }
        public List<BarItemInfo> ItemInfoCollection { get; } = new List<BarItemInfo>();
    }

    /// <summary>A kind of bar item a paint style can create: its name, item and link types.</summary>
    public class BarItemInfo
    {
        public BarItemInfo(string name, string caption, int imageIndex, Type itemType, Type linkType, Type viewInfoType, DevExpress.XtraBars.Painters.BarLinkPainter painter, bool visible, bool hasDropDownButton)
        { Name = name; Caption = caption; ItemType = itemType; LinkType = linkType; ViewInfoType = viewInfoType; Painter = painter; Visible = visible; }
        public string Name { get; }
        public string Caption { get; }
        public Type ItemType { get; }
        public Type LinkType { get; }
        public Type ViewInfoType { get; }
        public DevExpress.XtraBars.Painters.BarLinkPainter Painter { get; }
        public bool Visible { get; }
    }
}

namespace DevExpress.XtraBars.Painters
{
    public class BarLinkPainter { public BarLinkPainter(DevExpress.XtraBars.Styles.BarManagerPaintStyle style) { PaintStyle = style; } public DevExpress.XtraBars.Styles.BarManagerPaintStyle PaintStyle { get; } }
    public class BarButtonLinkPainter : BarLinkPainter { public BarButtonLinkPainter(DevExpress.XtraBars.Styles.BarManagerPaintStyle style) : base(style) { } }
    public class BarButtonOffice2003LinkPainter : BarButtonLinkPainter { public BarButtonOffice2003LinkPainter(DevExpress.XtraBars.Styles.BarManagerPaintStyle style) : base(style) { } }
}

namespace DevExpress.XtraBars.ViewInfo
{
    public class BarLinkViewInfo { }
    public class BarButtonLinkViewInfo : BarLinkViewInfo { }
}
