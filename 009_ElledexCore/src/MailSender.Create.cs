namespace Elledex.Core
{
    public partial class MailSender
    {
        /// <summary>
        /// The activity's mail for the work item (InitializeOlMail: status mail, draft, new mail or reply)
        /// with the subject prefix, recipients, account, categories, attachments and the text put before
        /// its body. Shown to the user; with sendWithoutShow it is filed into the activity (as on Send)
        /// and sent at once.
        /// </summary>
        public void CreateOlMailItem(MailWorkerItem item, string subjectPräfix = "", string bodyToAdd = "", bool sendWithoutShow = false)
        {
            mailWorkerItem = item;
            activity = item.Activity;
            itemPropList = ItemPropList.GetTaskMapping();
            InitializeOlMail();
            if (subjectPräfix.IsNotEmpty())
                olMail.Subject = (subjectPräfix + " " + olMail.Subject).Trim();
            SetMailOptions();
            SetAccount();
            SetHWPSwitchOptions();
            string links = SetAttachments();
            if (item.SetLetterTitle)
                SetLetterTitle();
            if (bodyToAdd.IsNotEmpty() || links.IsNotEmpty())
                olMail.Body = bodyToAdd + links + "\r\n" + olMail.Body;
            olMail.Mileage = $"oi-new-{mailGuid}";
            var mail = olMail;
            if (sendWithoutShow)
            {
                bool cancel = false;
                mail_Send(ref cancel);
                mail.Send();
            }
            else
                mail.Display();
        }
    }
}
