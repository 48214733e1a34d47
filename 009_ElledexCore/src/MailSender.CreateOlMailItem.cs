using System;
using System.Linq;

namespace Elledex.Core
{
    public partial class MailSender
    {
        /// <summary>
        /// Writes the mail of the work item: made as InitializeOlMail picks it, the subject after the
        /// prefix, the text after bodyToAdd, recipients, account, attachments and greeting set, the
        /// activity's fields as its properties. It is shown, or with doNotShow sent at once; sending
        /// files it in the activity (mail_Send), closing its window lets go of it.
        /// </summary>
        public void CreateOlMailItem(MailWorkerItem item, string subjectPrefix = "", string bodyToAdd = "", bool doNotShow = false)
        {
            mailWorkerItem = item;
            activity = item.Activity;
            itemPropList = activity == null ? new ItemPropList()
                : new ItemPropList(Documents.GetItemPropList(activity).Select(p => new MappingItem { Name = p.Key, Value = p.Value }));
            InitializeOlMail();
            if (olMail == null) return;
            olMail.Mileage = $"oi-new-{mailGuid}";
            if (item.Subject.IsNotEmptyOrWhiteSpace()) olMail.Subject = item.Subject;
            if (subjectPrefix.IsNotEmptyOrWhiteSpace()) olMail.Subject = subjectPrefix.Trim() + " " + olMail.Subject;
            if (item.Categories.IsNotEmptyOrWhiteSpace()) olMail.Categories = item.Categories;
            if (activity != null) SetMailOptions();
            if (item.SendTo.IsNotEmptyOrWhiteSpace()) olMail.To = item.SendTo;
            SetAccount();
            string links = SetAttachments();
            string text = string.Join("\r\n\r\n", new[] { bodyToAdd, links }.Where(t => t.IsNotEmptyOrWhiteSpace()));
            if (text.IsNotEmpty()) olMail.Body = text + "\r\n\r\n" + olMail.Body;
            SetLetterTitle();
            MailItemController.SetMailTemplatePropertiesEvent += SetMailTemplatePropertiesHandler;
            olInsp = olMail.GetInspector;
            if (doNotShow)
            {
                // Sending files the mail first (as Outlook's Send event would), which lets go of olMail.
                var mail = olMail;
                bool cancel = false;
                mail_Send(ref cancel);
                if (!cancel) mail.Send();
            }
            else
                olMail.Display(false);
        }
    }
}
