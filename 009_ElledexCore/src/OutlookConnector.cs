/*
 * Exposes one shared object, reachable by reference across application domains, that forwards
 * Outlook-related requests to MailItemController, Importer, Indexer and XPOExtension. The static
 * constructor creates the single instance that GetInstance returns, and the private constructor
 * stops any other from being made. The only state it holds itself is the flag behind
 * IsOlItemShowActivated.
 */
using System;

using Elledex.Contracts;

namespace Elledex.Core
{
    public sealed class OutlookConnector : MarshalByRefObject, IOutlookConnector
    {
        private static readonly OutlookConnector _OutlookConnector;

        private bool _IsShowOlItemActivated;

        static OutlookConnector() => _OutlookConnector = new OutlookConnector();

        private OutlookConnector()
        {
        }

        #region Methods

        /// <summary>
        /// Returning null gives the remoting lease no expiry, so the shared instance stays
        /// reachable while clients hold proxies.
        /// </summary>
        public override object InitializeLifetimeService() => null;

        #endregion

        #region IOutlookConnector Members

        public static OutlookConnector GetInstance() => _OutlookConnector;

        public void SendAllStatusMails() => MailItemController.SendAllStatusMails();

        public void SetMailTempleteProperties() => MailItemController.SetMailTempleteProperties();

        public void StartAutoImportAsync(string entryIDCollection) => Importer.StartAutoImportAsync(entryIDCollection);
        
        #endregion

        #region Indexer

        /// <summary>
        /// Only item type 2 reaches the indexer as true; every other number passes false.
        /// </summary>
        public void AddItemToRefresh(string entryID, int olItemType) => Indexer.AddItemToRefresh(entryID, olItemType == 2);

        public void DeleteItem(string entryID) => XPOExtension.DeleteXPOObjectByEntryID(entryID, true);

        public void StartIndexer(bool checkDeletedItems)
        {
            // Passing false leaves any earlier true in place, because the flag is never reset
            // here.
            if (checkDeletedItems)
                Indexer.CheckDeletedItems = true;
            Indexer.RestartRequested();
        }

        public bool IsOlItemShowActivated
        {
            get => _IsShowOlItemActivated;
            set => _IsShowOlItemActivated = value;
        }

        #endregion
    }
}
