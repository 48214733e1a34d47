using System.Collections.Generic;

namespace Elledex.Core
{
    /// <summary>What 011's mail dialog (MailCreationForm) picks beside the attachments.</summary>
    public partial class MailWorkerItem
    {
        /// <summary>The contact's data goes with the mail.</summary>
        public bool SendContact { get; set; }
        /// <summary>The mail templates and signatures picked, as files, in their order.</summary>
        public List<string> Signatures { get; set; } = new List<string>();
    }
}
