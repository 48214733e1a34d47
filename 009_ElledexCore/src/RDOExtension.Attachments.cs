using System.Collections.Generic;
using System.Linq;
using Redemption;

namespace Elledex.Core
{
    public static partial class RDOExtension
    {
        /// <summary>The item's attachments; withoutHidden leaves out those Outlook hides (such as those of rules).</summary>
        public static IEnumerable<RDOAttachment> GetAttachments(RDOMail mail, bool withoutHidden) =>
            mail.Attachments.Cast<RDOAttachment>().Where(a => !withoutHidden || !a.Hidden);
    }
}
