using System;
using System.Collections.Concurrent;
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
        /// <summary>Whether the user has automatic import profiles (null: not looked up yet).</summary>
        private static bool? IsAutoProfilesExsists;
        /// <summary>The folder whose mails a run imports; empty: the queued entry ids.</summary>
        private string EMailFolderPath;
        /// <summary>Entry ids of new mails waiting for the automatic import.</summary>
        private static readonly ConcurrentQueue<string> entryIDs = new ConcurrentQueue<string>();
        /// <summary>The queued entry ids that this run took and no profile has taken yet (null: the run took none).</summary>
        private System.Collections.Generic.List<string> queuedEntryIDs;

        public void Dispose() => OutlookExtension.ReleaseCom(ref session);

        /// <summary>What the import reads of a mail before it takes it on.</summary>
        public class MailInfo
        {
            public string EntryID { get; set; }
            public string Subject { get; set; }
            public string Body { get; set; }
            public string SenderAddress { get; set; }
        }

        /// <summary>A contact the import is about to make, handed to the duplicate check; it may swap or drop the contact.</summary>
        public class DuplicateCheckerItem
        {
            public bool AskRefresh { get; set; }
            public Elledex.Core.Items.ContactItem Contact { get; set; }
            public string MailBody { get; set; }
        }

        /// <summary>The duplicate check a run was started with (none: every contact is made).</summary>
        private Action<DuplicateCheckerItem> duplicateCheckerAction;

        private void OnCheckDuplicate(DuplicateCheckerItem item) => duplicateCheckerAction?.Invoke(item);

        public class MailsCountEventArgs : EventArgs
        {
            public int Count { get; set; }
        }
    }
}
