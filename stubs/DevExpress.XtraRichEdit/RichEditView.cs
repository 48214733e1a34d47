// Stand-in for DevExpress.XtraRichEdit (DevExpress's rich text editor), members the preview calls beside
// the others: the active view taken as the kind of view it is.
namespace DevExpress.XtraRichEdit
{
    public partial class RichEditView
    {
        /// <summary>This view as the kind of view it is (another kind throws).</summary>
        public T Cast<T>() where T : RichEditView => (T)this;
    }
}
