// Stand-in for DevExpress.Utils (DevExpress's shared WinForms helpers), members the screens of 011 set
// beside the others: a picture given where an SVG image is asked for, an image name given as text, the
// image options of a button in a caption, and whether a form shows its icon.
using System.Drawing;

namespace DevExpress.Utils
{
    public partial class ImageOptions
    {
        public bool ShowIcon { get; set; } = true;
    }

    /// <summary>The image options of a caption button (its image may come from an image collection).</summary>
    public class ImageCollectionImageOptions : ImageOptions { }

    public partial class DxImageUri
    {
        public static implicit operator DxImageUri(string uri) => new DxImageUri { Uri = uri ?? "" };
    }
}

namespace DevExpress.Utils.Svg
{
    public partial class SvgImage
    {
        Image picture;
        /// <summary>A picture from the resources set where an SVG image is expected: drawn as it is.</summary>
        public static implicit operator SvgImage(Bitmap bitmap) => bitmap == null ? null : new SvgImage { picture = bitmap, Width = bitmap.Width, Height = bitmap.Height };
    }
}
