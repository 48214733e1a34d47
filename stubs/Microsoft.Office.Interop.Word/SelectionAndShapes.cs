// Stand-in for Word's object model (Microsoft.Office.Interop.Word): the members 012's mail templates call
// (inserting a signature file, a paragraph and a picture, screen updating).
using System.IO;

namespace Microsoft.Office.Interop.Word
{
    public partial class Application
    {
        public bool ScreenUpdating { get; set; } = true;
        public void ScreenRefresh() { }
    }

    public partial class Selection
    {
        /// <summary>Appends the file's text (a signature or template file) to the document.</summary>
        public void InsertFile(string FileName, object Range = null, object ConfirmConversions = null, object Link = null, object Attachment = null) =>
            InsertAfter(File.ReadAllText(FileName));
        public void InsertParagraphAfter() => InsertAfter("\r");
    }

    public partial class InlineShapes
    {
        /// <summary>Adds a picture from its file (it holds no text).</summary>
        public InlineShape AddPicture(string FileName, object LinkToFile = null, object SaveWithDocument = null, object Range = null)
        {
            var picture = new InlineShape(shapes);
            shapes.Add(picture);
            return picture;
        }
    }
}
