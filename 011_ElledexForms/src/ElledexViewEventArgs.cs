/*
 * The five delegate types at the end share one signature, so a handler for any of them receives an
 * ElledexViewEventArgs, and Sender tells which list button raised it.
 */
using System;

namespace Elledex.Forms
{
    /// <summary>What a list's button hands on: which button, the list, the focused item and, for contacts, the mail addresses.</summary>
    public class ElledexViewEventArgs : EventArgs
    {
        public enum BarButtonSender
        {
            NewMail,
            ContactsToMail,
            OpenTask
        }

        public class MailAddresses
        {
            public string To { get; set; }
            public string CC { get; set; }
            public string BCC { get; set; }
        }

        /// <summary>
        /// Holds one of the three BarButtonSender values.
        /// </summary>
        public BarButtonSender Sender { get; set; }
        public ViewsForm.ViewType ViewType { get; set; }
        /// <summary>
        /// Has no setter and starts as an empty MailAddresses, so it is never null. Callers fill
        /// To, CC and BCC on the existing instance.
        /// </summary>
        public MailAddresses EMailAddresses { get; } = new MailAddresses();
        /// <summary>
        /// Nullable, so an argument can leave it unset.
        /// </summary>
        public int? Oid { get; set; }
        public string EntryID { get; set; }
    }

    public delegate void ElledexOpenContactEventHandler(object sender, ElledexViewEventArgs e);
    public delegate void ElledexNewCallEventHandler(object sender, ElledexViewEventArgs e);
    public delegate void ElledexOpenTaskEventHandler(object sender, ElledexViewEventArgs e);
    public delegate void ElledexNewMailEventHandler(object sender, ElledexViewEventArgs e);
    public delegate void ElledexFindContactEventHandler(object sender, ElledexViewEventArgs e);
}
