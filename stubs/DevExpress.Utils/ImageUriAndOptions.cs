// Stand-in for DevExpress.Utils (DevExpress's shared WinForms helpers), members the screens of 011 set
// beside the others: an image name given as text, and the image options of a button in a caption.

namespace DevExpress.Utils
{
    /// <summary>The image options of a caption button (its image may come from an image collection).</summary>
    public class ImageCollectionImageOptions : ImageOptions { }

    public partial class DxImageUri
    {
        public static implicit operator DxImageUri(string uri) => new DxImageUri { Uri = uri ?? "" };
    }
}
