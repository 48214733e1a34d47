// Stand-in for DevExpress XtraEditors: the memo's context-menu event, which 011's TimerControl handles to add its
// spelling entries. The Windows Forms text box shows its own menu, so this stand-in never raises it.
namespace DevExpress.XtraEditors.Repository
{
    public partial class RepositoryItemMemoEdit
    {
        public event System.EventHandler<DevExpress.XtraEditors.Controls.BeforeShowMenuEventArgs> BeforeShowMenu;
    }
}

namespace DevExpress.XtraEditors.Controls
{
    /// <summary>An item with its text, and one with its image options and tag (011's resource planning legend).</summary>
    public partial class ImageListBoxItem
    {
        public ImageListBoxItem(object value, string description) : this(value) { Description = description; }
        public ImageListBoxItem(object value, string description, ImageListBoxItemImageOptions imageOptions, object tag) : this(value, description)
        {
            if (imageOptions != null)
            {
                ImageOptions.Image = imageOptions.Image;
                ImageOptions.ImageIndex = imageOptions.ImageIndex;
                ImageOptions.SvgImage = imageOptions.SvgImage;
            }
            Tag = tag;
        }
    }

    /// <summary>A lookup column with all its settings, as the designer writes it.</summary>
    public partial class LookUpColumnInfo
    {
        public LookUpColumnInfo(string fieldName, string caption, int width, DevExpress.Utils.FormatType formatType, string formatString, bool visible,
            DevExpress.Utils.HorzAlignment alignment, DevExpress.Data.ColumnSortOrder sortOrder, DevExpress.Utils.DefaultBoolean allowSort) : this(fieldName, caption, width)
        {
            FormatType = formatType;
            FormatString = formatString;
            Visible = visible;
            Alignment = alignment;
            SortOrder = sortOrder;
            AllowSort = allowSort;
        }
        public DevExpress.Utils.FormatType FormatType { get; set; }
        public string FormatString { get; set; } = "";
        public DevExpress.Utils.HorzAlignment Alignment { get; set; }
        public DevExpress.Data.ColumnSortOrder SortOrder { get; set; }
        public DevExpress.Utils.DefaultBoolean AllowSort { get; set; }
    }
}

namespace DevExpress.XtraEditors.Repository
{
    /// <summary>The colour offered as "automatic" in the picker (011's master data sets it).</summary>
    public partial class RepositoryItemColorPickEdit
    {
        public System.Drawing.Color AutomaticColor { get; set; } = System.Drawing.Color.Black;
    }
}
