// Stands in for DevExpress XtraEditors (members the 011 preview control calls).
namespace DevExpress.XtraEditors.ImageEditor
{
    public partial class ImageEditorDialogClosedEventArgs
    {
        /// <summary>True when the editor was closed with OK and hands back an image.</summary>
        public bool IsImageModified => DialogResult == System.Windows.Forms.DialogResult.OK && Image != null;
    }
}
