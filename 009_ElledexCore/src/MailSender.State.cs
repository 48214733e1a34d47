using System;
using System.Collections.Generic;
using Microsoft.Office.Interop.Outlook;

namespace Elledex.Core
{
    /// <summary>The mail that one sender creates, the work item it came from and its window.</summary>
    public partial class MailSender
    {
        private MailItem olMail;
        private Inspector olInsp;
        private IntPtr hwnd;
        private MailWorkerItem mailWorkerItem;
        private Items.ActivityItem activity;
        private ItemPropList itemPropList;
        private readonly Guid mailGuid = Guid.NewGuid();
        /// <summary>Entry ids of the distribution lists expanded for this mail.</summary>
        private readonly List<string> distList = new List<string>();
    }
}
