// Stand-in for DevExpress.XtraEditors (DevExpress's editors), members the screens of 011 call beside the
// others: how a popup was closed, validating an editor after its popup closed, and the image editor's
// closing arguments that tell whether the picture was changed.
using System.Drawing;
using System.Windows.Forms;

namespace DevExpress.XtraEditors
{
    public enum PopupCloseMode { Normal, Cancel, Immediate, ButtonClick, CloseUpKey }

    public partial class BaseEdit
    {
        /// <summary>Validates the value as if the popup had just closed in the given way.</summary>
        public bool DoValidate(PopupCloseMode closeMode) => DoValidate();
    }
}

namespace DevExpress.XtraEditors.ImageEditor
{
    /// <summary>The image editor dialog's closing arguments, with whether the picture was changed.</summary>
    public class ImageEditorDialogClosedEventAgrs : ImageEditorDialogClosedEventArgs
    {
        public ImageEditorDialogClosedEventAgrs(DialogResult result, Image image, bool isImageModified) : base(result, image) { IsImageModified = isImageModified; }
        public bool IsImageModified { get; }
    }
}
