using System;
using System.Linq;
using Microsoft.Office.Interop.Outlook;
using Elledex.Core.Items;
using Redemption;
using OLFolderConfig = Elledex.Core.Configuration.Config.OutlookConfig.OLFolderConfig;

namespace Elledex.Core
{
    /// <summary>
    /// Indexes one configured Outlook folder (Indexer.IndexFolder, IndexTaskFolders): every item of
    /// a contact folder goes into XPOContact, every item of a task folder into XPOActivity with its
    /// extended properties; with IsCreateNewMailMergeIndex the folder's mail-merge links are rebuilt.
    /// </summary>
    public sealed class FolderIndexWorker : IDisposable
    {
        private readonly OLFolderConfig folderConfig;
        private RDOSession session;

        public FolderIndexWorker(OLFolderConfig folderConfig)
        {
            this.folderConfig = folderConfig;
        }

        public bool IsCreateNewMailMergeIndex { get; set; }

        public void DoWork()
        {
            session = RDOExtension.CreateRDOSession(true);
            var folder = (RDOFolder2)session.GetFolderFromID(folderConfig.EntryID, folderConfig.StoreID);
            var entryIDs = folder.Items.Cast<RDOMail>().Select(m => m.EntryID).ToList();
            // The folder's own record, also while it holds no items yet (a working folder needs it).
            using (var uow = UnitOfWorkExtensions.CreateUnitOfWork())
            {
                new Indexer.IndexSession<XPOBaseItem> { Session = uow }.ResolveFolder(folderConfig);
                uow.CommitChanges();
            }

            switch ((OlItemType)folder.DefaultItemType)
            {
                case OlItemType.olContactItem:
                    entryIDs.SaveToIndex<XPOContact>();
                    break;
                case OlItemType.olTaskItem:
                    entryIDs.SaveToIndex<XPOActivity>();
                    IndexerExtension.SetExtendedPropsToIndex(folder);
                    break;
            }

            if (IsCreateNewMailMergeIndex)
                IndexerExtension.SetMailMergeItemsToIndex(folder);
        }

        public void Dispose() => OutlookExtension.ReleaseCom(ref session);
    }
}
