// Stand-in for DevExpress's TaskbarAssistant (Windows taskbar jump list and thumbnail buttons), as 008's
// MainForm uses it. There is no Windows taskbar here: the assistant keeps its items, and an item's Click is
// raised by PerformClick (008 reaches the same jobs through the command line a jump-list task starts).
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace DevExpress.Utils.Taskbar.Core
{
    public enum JumpListKnownCategoryPosition { Top, Bottom, Tasks }
}

namespace DevExpress.Utils.Taskbar
{
    using DevExpress.Utils.Taskbar.Core;

    /// <summary>An entry of the jump list: a task or a separator.</summary>
    public interface IJumpListItem { }

    /// <summary>A jump-list task: the program it starts with its arguments.</summary>
    public class JumpListItemTask : IJumpListItem
    {
        public string Arguments { get; set; } = "";
        public string Caption { get; set; } = "";
        public int IconIndex { get; set; }
        public string IconPath { get; set; } = "";
        public string Path { get; set; } = "";
        public event EventHandler Click;
        public void PerformClick() => Click?.Invoke(this, EventArgs.Empty);
    }

    public class JumpListItemSeparator : IJumpListItem { }

    public class ThumbButtonClickEventArgs : EventArgs
    {
        public ThumbButtonClickEventArgs(ThumbnailButton button) { Button = button; }
        public ThumbnailButton Button { get; }
    }

    /// <summary>A button of the taskbar thumbnail.</summary>
    public class ThumbnailButton
    {
        public Bitmap Image { get; set; }
        public string Tooltip { get; set; } = "";
        public event EventHandler<ThumbButtonClickEventArgs> Click;
        public void PerformClick() => Click?.Invoke(this, new ThumbButtonClickEventArgs(this));
    }

    /// <summary>Holds a form's jump-list tasks and thumbnail buttons.</summary>
    public class TaskbarAssistant : Component
    {
        public Control ParentControl { get; set; }
        public JumpListKnownCategoryPosition JumpListKnownCategoryPosition { get; set; }
        public List<IJumpListItem> JumpListTasksCategory { get; } = new List<IJumpListItem>();
        public List<ThumbnailButton> ThumbnailButtons { get; } = new List<ThumbnailButton>();
    }
}

namespace DevExpress.Utils
{
    public partial class ImageOptions
    {
        /// <summary>A form's icon (RibbonForm.IconOptions).</summary>
        public Icon Icon { get; set; }
    }
}

namespace DevExpress.LookAndFeel
{
    public partial class UserLookAndFeel
    {
        /// <summary>The palette that SetSkinStyle set (008's MainForm stores it in the user config).</summary>
        public string ActiveSvgPaletteName => ActivePaletteName ?? "";
    }
}

namespace DevExpress.Utils.Svg
{
    /// <summary>Resources (008's MainForm.resx) keep an SVG image as the bytes of its text.</summary>
    [TypeConverter(typeof(SvgImageTypeConverter))]
    public partial class SvgImage { }

    public class SvgImageTypeConverter : TypeConverter
    {
        public override bool CanConvertFrom(ITypeDescriptorContext context, Type sourceType) => sourceType == typeof(byte[]) || base.CanConvertFrom(context, sourceType);
        public override object ConvertFrom(ITypeDescriptorContext context, System.Globalization.CultureInfo culture, object value) =>
            value is byte[] data ? (SvgImage)data : base.ConvertFrom(context, culture, value);
    }
}
