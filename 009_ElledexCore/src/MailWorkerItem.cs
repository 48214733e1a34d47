using System;
using System.Collections.Generic;
using Elledex.Core.Configuration;
using Elledex.Core.Items;

namespace Elledex.Core
{
    /// <summary>How a mail answers the mail it is made from.</summary>
    public enum MailReplyOption
    {
        Reply,
        ReplyAll,
        Forward
    }

    /// <summary>
    /// A mail to write for an activity: its kind (status mail, mail to the contact, reply...), the
    /// activity, the recipients and attachments, the draft or mail it starts from, and how the sent
    /// mail is filed.
    /// </summary>
    public partial class MailWorkerItem
    {
        public MailItem.MailType MailType { get; set; }
        public ActivityItem Activity { get; set; }
        /// <summary>Further activities the mail is filed in.</summary>
        public List<string> ActivityIDs { get; set; }
        public string Subject { get; set; }
        public string Categories { get; set; }
        public string SendTo { get; set; }
        public string BPOrgClientAddress { get; set; }
        public bool SendVerteilerIntern { get; set; }
        public bool SendVerteilerExtern { get; set; }
        public bool SendVerteilerAnonym { get; set; }
        public bool SetLetterTitle { get; set; }
        public bool ReadReceiptRequested { get; set; }
        public List<(string Path, ActivityEntry.AttachmentType Value)> Attachments { get; set; } = new List<(string Path, ActivityEntry.AttachmentType Value)>();
        public Documents.FileNameOptions FileNameOptions { get; set; }
        /// <summary>A saved draft (.msg) the mail is opened from.</summary>
        public string DraftMailPath { get; set; }
        /// <summary>A mail (.msg) the new mail answers.</summary>
        public string ReplyMailPath { get; set; }
        public MailReplyOption ReplyOption { get; set; }
        public Config.DocumentConfig.SaveFormatDecryptedMessage SaveFormat { get; set; }
        public DateTime CreationTime { get; set; }
        public string SearchKey { get; set; }
        public string SaveSentMessageFolderPath { get; set; }

        public void AddAttachment(string path) => Attachments.Add((path, ActivityEntry.AttachmentType.Original));
    }
}
