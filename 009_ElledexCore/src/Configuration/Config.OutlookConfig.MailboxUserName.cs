namespace Elledex.Core.Configuration
{
    public partial class Config
    {
        public partial class OutlookConfig
        {
            public partial class OLFolderConfig
            {
                /// <summary>The user whose mailbox holds the folder (a calendar of another user; 017's folder view sets it).</summary>
                public string MailboxUserName { get; set; }
            }
        }
    }
}
