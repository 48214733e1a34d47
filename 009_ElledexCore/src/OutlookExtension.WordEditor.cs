using Microsoft.Office.Interop.Outlook;

namespace Elledex.Core
{
    public static partial class OutlookExtension
    {
        /// <summary>The Word document that Outlook's inspector edits the mail's body in.</summary>
        public static Microsoft.Office.Interop.Word.Document GetWordDocumentBody(this MailItem item) =>
            item.GetInspector.WordEditor as Microsoft.Office.Interop.Word.Document;

        /// <summary>The Word document that Outlook's inspector edits the appointment's body in.</summary>
        public static Microsoft.Office.Interop.Word.Document GetWordDocumentBody(this AppointmentItem item) =>
            item.GetInspector.WordEditor as Microsoft.Office.Interop.Word.Document;
    }
}
