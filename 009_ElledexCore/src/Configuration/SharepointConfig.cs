using System;

namespace Elledex.Core.Configuration
{
    /// <summary>
    /// A document root that lies on SharePoint: the root as Elledex names it and the SharePoint
    /// address it stands for (007 reads both from Config/SharePointConfigs).
    /// </summary>
    [Serializable]
    public partial class SharepointConfig
    {
        public string Root { get; set; }
        public string SharepointRoot { get; set; }
    }
}
