using System;
using System.IO;
using System.Linq;
using Elledex.Core.Items;
using Microsoft.Office.Interop.Outlook;
using Exception = System.Exception;

namespace Elledex.Core
{
    public partial class MailSender
    {
        /// <summary>The form whose btnAddNewMail is enabled again once a draft is filed; set by the form that starts the mail.</summary>
        public dynamic button { get; set; }

        /// <summary>
        /// Writes the mail of the work item: made from the status mail, the draft, a new mail or a reply
        /// (InitializeOlMail), the subject prefix in front, with its recipients, attachments, account, greeting
        /// and the text to add; then shown, or with send sent at once. Sending files the mail under the
        /// activity (mail_Send → SaveMailItem → MailWorker); setting its Mileage to "oi-draft" files it as a draft.
        /// </summary>
        public void CreateOlMailItem(MailWorkerItem item, string subjectPrefix = "", string bodyToAdd = "", bool send = false)
        {
            try
            {
                mailWorkerItem = item;
                activity = item.Activity;
                // The activity's fields, with the values of its Outlook item, for the mail's placeholders and user properties.
                var olActivity = activity?.EntryID.IsNotEmpty() == true ? OutlookHelper.OutlookController.GetRDOItem(activity.EntryID) : null;
                if (olActivity != null)
                    itemPropList = olActivity.GetItemPropList().LoadValuesByOlItem(olActivity);
                InitializeOlMail();
                if (olMail == null)
                    return;
                olMail.Mileage = $"oi-new-{mailGuid}";
                if (subjectPrefix.IsNotEmpty())
                    olMail.Subject = subjectPrefix + olMail.Subject;
                if (activity != null)
                    SetMailOptions();
                if (item.SendTo.IsNotEmpty())
                    SetMailAddresses(item.SendTo, item);
                var links = SetAttachments(Enumerable.Empty<APIOI.PermissionSharepoint>());
                SetAccount();
                var text = string.Join("\r\n\r\n", new[] { bodyToAdd, links }.Where(s => s.IsNotEmpty()));
                if (text.IsNotEmpty())
                {
                    if (olMail.BodyFormat == OlBodyFormat.olFormatHTML && olMail.HTMLBody.IsNotEmpty())
                        olMail.HTMLBody = "<p>" + System.Net.WebUtility.HtmlEncode(text).Replace("\r\n", "<br>") + "</p>" + olMail.HTMLBody;
                    else
                        olMail.Body = text + "\r\n" + olMail.Body;
                }
                // The templates picked in the mail dialog (MailCreationForm), in their order: an HTML one joins the
                // mail's HTML text, a text one its plain text.
                foreach (var template in item.Signatures.Where(File.Exists))
                {
                    var extension = Path.GetExtension(template).ToLowerInvariant();
                    if (extension.StartsWith(".htm"))
                        olMail.HTMLBody += File.ReadAllText(template);
                    else if (extension == ".txt")
                        olMail.Body += File.ReadAllText(template);
                }
                if (activity != null)
                    SetLetterTitle();
                ((ItemEvents_10_Event)olMail).Send += mail_Send;
                ((ItemEvents_10_Event)olMail).PropertyChange += olMail_PropertyChange;
                MailItemController.SetMailTemplatePropertiesEvent += SetMailTemplatePropertiesHandler;
                olInsp = olMail.GetInspector;
                if (send)
                    olMail.Send();
                else
                    olMail.Display(false);
            }
            catch (Exception ex)
            {
                ex.Show();
            }
        }

        /// <summary>A new mail to the contact, with its greeting; shown for the user to write.</summary>
        public void CreateOlMailItem(Items.ContactItem contact)
        {
            try
            {
                mailWorkerItem = new MailWorkerItem { MailType = Items.MailItem.MailType.Normal };
                olMail = (Microsoft.Office.Interop.Outlook.MailItem)Common.OutlookInstance.CreateItem(OlItemType.olMailItem);
                olMail.To = Common.OIConfig.SendMailEmail1 ? contact.Email1Address?.Trim() : contact.GetMailToString();
                if (!Common.OIConfig.DisableAutoMailTitle)
                {
                    contact.SetLetterProperties(false);
                    olMail.SetLetterTitleMail(contact.LetterTitle);
                }
                olInsp = olMail.GetInspector;
                olMail.Display(false);
            }
            catch (Exception ex)
            {
                ex.Show();
            }
        }

        /// <summary>Opens the draft just filed under the activity again, so it can be released (sent) from there.</summary>
        private void OpenMailForRelease()
        {
            var path = mailWorkerItem?.FileNameOptions?.TemplatePath;
            if (path.IsEmpty() || !File.Exists(path))
                return;
            mailWorkerItem.DraftMailPath = path;
            new MailSender { button = button }.CreateOlMailItem(mailWorkerItem);
        }
    }
}
