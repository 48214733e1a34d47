using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Threading;
using System.Xml.Serialization;
using Elledex.Core.Configuration;
using Elledex.Core.Items;
using Redemption;
using OlMailItem = Microsoft.Office.Interop.Outlook.MailItem;
using OlItemType = Microsoft.Office.Interop.Outlook.OlItemType;
using OlImportance = Microsoft.Office.Interop.Outlook.OlImportance;
using OlUserPropertyType = Microsoft.Office.Interop.Outlook.OlUserPropertyType;
using MailItem = Elledex.Core.Items.MailItem;

namespace Elledex.Core
{
    /// <summary>
    /// 009's mails: status mails (kept in the local folder StatusMails until SendAllStatusMails sends
    /// them), Outlook mails made from Elledex's MailItem, MailItems read from Outlook items, and the
    /// template properties of a mail ([Name] placeholders in its text, Elledex fields as user properties).
    /// </summary>
    public static partial class MailItemController
    {
        public enum MailSaveType
        {
            Msg,
            None
        }

        /// <summary>Asked when a mail's template properties are set: the sender that made the mail hands in its properties.</summary>
        public class SetMailTemplatePropertiesEventArgs : EventArgs
        {
            public SetMailTemplatePropertiesEventArgs(OlMailItem currentMailItem) { CurrentMailItem = currentMailItem; }
            public OlMailItem CurrentMailItem { get; }
            public ItemPropList ItemPropertiesList { get; set; }
        }

        public static event EventHandler<SetMailTemplatePropertiesEventArgs> SetMailTemplatePropertiesEvent;

        private static readonly object statusMailLock = new object();
        private static volatile bool stopStatusMailWorker;

        static string StatusMailFolder => Common.GetLocalPath("StatusMails");

        /// <summary>Keeps a status mail until SendAllStatusMails sends it.</summary>
        public static void SaveStatusMail(MailItem mail)
        {
            if (mail == null) return;
            lock (statusMailLock)
            {
                Directory.CreateDirectory(StatusMailFolder);
                string path = Path.Combine(StatusMailFolder, $"{DateTime.Now:yyyyMMddHHmmssfff}-{Guid.NewGuid():N}.xml");
                using (var stream = File.Create(path))
                    new XmlSerializer(typeof(MailItem)).Serialize(stream, mail);
            }
        }

        /// <summary>Sends the kept status mails in the order they were kept; a mail that fails stays for the next run.</summary>
        public static void SendAllStatusMails()
        {
            stopStatusMailWorker = false;
            lock (statusMailLock)
            {
                if (!Directory.Exists(StatusMailFolder)) return;
                foreach (string path in Directory.GetFiles(StatusMailFolder, "*.xml").OrderBy(p => p))
                {
                    if (stopStatusMailWorker) return;
                    try
                    {
                        MailItem mail;
                        using (var stream = File.OpenRead(path))
                            mail = (MailItem)new XmlSerializer(typeof(MailItem)).Deserialize(stream);
                        CreateOlStatusMail(mail).Send();
                        File.Delete(path);
                    }
                    catch (System.Exception ex)
                    {
                        ex.Save();
                    }
                }
            }
        }

        /// <summary>Ends a running SendAllStatusMails after the mail it is sending (at the program's end).</summary>
        public static void StopStatusMailWorker() => stopStatusMailWorker = true;

        /// <summary>A new Outlook mail.</summary>
        public static OlMailItem CreateOLMail() => (OlMailItem)Common.OutlookInstance.CreateItem(OlItemType.olMailItem);

        /// <summary>An Outlook mail with the recipients, subject, text and attachments of a status mail.</summary>
        public static OlMailItem CreateOlStatusMail(MailItem mail)
        {
            var olMail = CreateOLMail();
            olMail.To = mail.To;
            olMail.CC = mail.CC;
            olMail.BCC = mail.BCC;
            olMail.Subject = mail.Subject;
            if (!string.IsNullOrEmpty(mail.HtmlBody))
                olMail.HTMLBody = mail.HtmlBody;
            else
                olMail.Body = mail.Body;
            olMail.Importance = (OlImportance)mail.Importance;
            foreach (string attachment in mail.Attachments ?? new List<string>())
                if (File.Exists(attachment))
                    olMail.Attachments.Add(attachment);
            return olMail;
        }

        public static void CreateStatusMailAndDisplay(MailItem mail) => CreateOlStatusMail(mail).Display();

        /// <summary>The Elledex mail of an Outlook item; with MailSaveType.Msg the message is saved as a .msg file in the temp folder (Path).</summary>
        public static MailItem GetMailItemFromOlItem(RDOMail olItem, MailSaveType saveType = MailSaveType.Msg, bool withAttachments = true, bool isOutgoing = false, bool isDraft = false,
            Config.DocumentConfig.SaveFormatDecryptedMessage saveFormat = Config.DocumentConfig.SaveFormatDecryptedMessage.Encrypted)
        {
            if (olItem == null) return null;
            var mail = new MailItem
            {
                EntryID = olItem.EntryID,
                Subject = olItem.Subject,
                Body = olItem.Body,
                HtmlBody = olItem.HTMLBody,
                To = olItem.To,
                CC = olItem.CC,
                BCC = olItem.BCC,
                SenderName = olItem.SenderName,
                SenderEmailAddress = olItem.SenderEmailAddress,
                RecieveDate = olItem.ReceivedTime,
                SendDate = olItem.SentOn,
                Importance = olItem.Importance,
                IsOutgoing = isOutgoing,
                IsDraft = isDraft,
                HasAttachments = olItem.Attachments.Count > 0
            };
            if (saveType == MailSaveType.Msg)
            {
                string folder = Path.Combine(Path.GetTempPath(), "Elledex", Guid.NewGuid().ToString("N"));
                Directory.CreateDirectory(folder);
                mail.Path = Path.Combine(folder, FileNameOf(olItem.Subject) + ".msg");
                olItem.SaveAs(mail.Path, rdoSaveAsType.olMSGUnicode);
                if (withAttachments)
                    foreach (RDOAttachment attachment in olItem.Attachments)
                    {
                        string path = Path.Combine(folder, FileNameOf(attachment.FileName));
                        attachment.SaveAsFile(path);
                        mail.Attachments.Add(path);
                    }
            }
            return mail;
        }

        public static MailItem GetMailItemFromEntryID(string entryID, bool withAttachments)
        {
            RDOSession session = RDOExtension.CreateRDOSession(true);
            return GetMailItemFromOlItem(session.GetMessageFromID(entryID), MailSaveType.Msg, withAttachments);
        }

        static string FileNameOf(string name)
        {
            name = string.IsNullOrWhiteSpace(name) ? "Mail" : name;
            return string.Concat(name.Select(c => Path.GetInvalidFileNameChars().Contains(c) ? '_' : c));
        }

        /// <summary>The text with each [Name] placeholder replaced by the property of that name.</summary>
        public static object SetTemplateProperties(object text, Dictionary<string, object> props)
        {
            string result = Convert.ToString(text);
            if (props == null || string.IsNullOrEmpty(result)) return result;
            foreach (var prop in props)
                result = result.Replace("[" + prop.Key + "]", Convert.ToString(prop.Value));
            return result;
        }

        /// <summary>Fills the [Name] placeholders of a mail's text from the properties.</summary>
        public static void SetMailTempleteProperties(OlMailItem olMail, Dictionary<string, object> props)
        {
            if (olMail == null || props == null) return;
            olMail.Subject = (string)SetTemplateProperties(olMail.Subject, props);
            if (!string.IsNullOrEmpty(olMail.HTMLBody))
                olMail.HTMLBody = (string)SetTemplateProperties(olMail.HTMLBody, props);
            else
                olMail.Body = (string)SetTemplateProperties(olMail.Body, props);
        }

        /// <summary>Writes Elledex's fields of a mail as its user properties, and fills its placeholders from them.</summary>
        public static void SetMailTempleteProperties(OlMailItem olMail, ItemPropList itemPropList)
        {
            if (olMail == null || itemPropList == null) return;
            var props = new Dictionary<string, object>();
            foreach (MappingItem item in itemPropList.Where(i => !string.IsNullOrEmpty(i.Name) && i.Value != null))
            {
                olMail.UserProperties.Add(item.Name, OlUserPropertyType.olText).Value = Convert.ToString(item.Value);
                props[item.Name] = item.Value;
            }
            SetMailTempleteProperties(olMail, props);
        }

        /// <summary>For the mail now open in Outlook: asks the senders for its properties and sets them.</summary>
        public static void SetMailTempleteProperties()
        {
            if (!(Common.OutlookInstance?.ActiveInspector()?.CurrentItem is OlMailItem olMail)) return;
            var e = new SetMailTemplatePropertiesEventArgs(olMail);
            SetMailTemplatePropertiesEvent?.Invoke(null, e);
            SetMailTempleteProperties(olMail, e.ItemPropertiesList);
        }
    }
}
