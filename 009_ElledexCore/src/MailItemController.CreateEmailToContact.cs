using Elledex.Core.Items;

namespace Elledex.Core
{
    public static partial class MailItemController
    {
        /// <summary>
        /// A new Outlook mail to the contact's first e-mail address, shown when display is set, as a
        /// modal window with modal (the address book's "new mail"); the text names the step.
        /// </summary>
        public static Microsoft.Office.Interop.Outlook.MailItem CreateEmail(ContactItem contact, bool display, bool modal, string logText = "")
        {
            var mail = CreateOLMail();
            if (contact != null && !string.IsNullOrEmpty(contact.Email1Address))
                mail.To = contact.Email1Address;
            if (display)
                mail.Display(modal);
            return mail;
        }
    }
}
