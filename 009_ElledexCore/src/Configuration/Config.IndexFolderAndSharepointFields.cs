namespace Elledex.Core.Configuration
{
    public partial class Config
    {
        public partial class DocumentConfig
        {
            public partial class IndexConfig
            {
                /// <summary>Above 0: the index goes into the subject of a filed mail (017's editor sets 1 or 0).</summary>
                public int MailSubjectIndexPosition { get; set; }
            }
        }

        public partial class OutlookConfig
        {
            public partial class OLFolderConfig
            {
                /// <summary>The kind of the folder's store (Redemption's TxStoreKind), as 017 reads it from the picked folder.</summary>
                public int StoreKind { get; set; }
            }
        }
    }

    public partial class SharepointConfig
    {
        /// <summary>What is appended to a document address below SharepointRoot (017 derives it from a root's "?id=").</summary>
        public string SharepointSufffix { get; set; }
    }
}
