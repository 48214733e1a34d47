/*
 * Static entry points on the singleton Indexer let callers queue an item for refresh, and publish
 * or subscribe to streams of refreshed contact and activity ids.
 */
using System;
using System.Reactive.Subjects;

namespace Elledex.Core
{
    public sealed partial class Indexer:IDisposable
    {
        public static void AddItemToRefresh(string eid, bool isContact = false)
        {
            try
            {
                // Any exception raised here goes to Show instead of reaching the caller.
                GetInstance()._refreshItems.OnNext(new RefreshItem(eid, isContact));
            }
            catch (Exception ex)
            {
                ex.Show("");
            }
        }

        public static IObservable<int> GetRefreshedContacts()
        {
            return GetInstance()._refreshContactObserver;
        }

        public static IObservable<int> GetRefreshedActivityies()
        {
            return GetInstance()._refreshActivityObserver;
        }

        public static void AddRefreshedActivity(int oid)
        {
            // Ids of zero or below are dropped, so subscribers receive only positive ids.
            if(oid>0)
            GetInstance()._refreshActivityObserver.OnNext(oid);
        }

        public static void AddRefreshedContact(int oid)
        {
            if (oid > 0)
            GetInstance()._refreshContactObserver.OnNext(oid);
        }
    }
}
