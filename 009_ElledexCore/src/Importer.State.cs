using System;
using Redemption;

namespace Elledex.Core
{
    public delegate void ImportCompleteEventHandler(object sender, EventArgs e);
    public delegate void MailImportedEventHandler(object sender, EventArgs e);

    /// <summary>The mail import's session and the events it reports its progress with.</summary>
    public partial class Importer
    {
        private ImportCompleteEventHandler ImportCompleteEvent;
        private MailImportedEventHandler MailImportedEvent;

        /// <summary>How many mails a profile's run takes on.</summary>
        public event EventHandler<MailsCountEventArgs> MailIsCountEvent;
        /// <summary>A line of progress for the user.</summary>
        public event Action<string> NewStatusEvent;

        private RDOSession session;

        public void Dispose() => OutlookExtension.ReleaseCom(ref session);

        public class MailsCountEventArgs : EventArgs
        {
            public int Count { get; set; }
        }
    }
}
