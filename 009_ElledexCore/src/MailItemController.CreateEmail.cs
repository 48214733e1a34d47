using MailItem = Elledex.Core.Items.MailItem;

namespace Elledex.Core
{
    public static partial class MailItemController
    {
        /// <summary>An Outlook mail with the mail's recipients, text and attachments: sent at once, or shown to the user.</summary>
        public static void CreateEmail(MailItem mail, bool send)
        {
            var olMail = CreateOlStatusMail(mail);
            if (send) olMail.Send(); else olMail.Display();
        }
    }
}
