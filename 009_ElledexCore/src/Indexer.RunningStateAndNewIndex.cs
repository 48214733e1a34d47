/*
 * Publishes the indexer's running and completion state to reactive observers, and rebuilds the
 * index for one item type. RefreshState replays the current state on demand. CreateNewIndexOf
 * either deletes the stored items of that type or runs one folder worker per selected folder,
 * resetting the data cache node around the whole operation.
 */
using DevExpress.Xpo;
using DevExpress.Xpo.Metadata;
using System;
using System.Linq;
using System.Configuration;
using System.Timers;
using System.Windows.Forms;
using System.Reactive.Subjects;
using System.Security.AccessControl;
using PostSharp.Patterns.Diagnostics;
using Elledex.Core.Items;

namespace Elledex.Core
{
    public sealed partial class Indexer : IDisposable
    {
        #region Observer

        #region OnNextIsRunning

        private void OnNextIsRunning(bool value)
        {
            // The flag is stored before it is published, so the field always matches the last
            // value sent.
            _isRunning = value;
            _indexerIsRunningObserver.OnNext(_isRunning);

        }
        #endregion

        #region OnNextIsCompleted

        private void OnNextIsCompleted() => _indexerIsCompletedObserver.OnNext(true);

        #endregion

        #endregion

        #region Public Methodes

        #region RefreshState
        public void RefreshState()
        {
            // The folder path and item count are replayed only while running, but the running flag
            // is published in every case.
            if (IsRunning)
            {
                _currentFolderPathObserver.OnNext(CurrentFolderPath);
                _currentFolderItemsCountObserver.OnNext(CurrentFolderItemsCount);
            }
            _indexerIsRunningObserver.OnNext(_isRunning);
        }
        #endregion

        #region CreateNewIndexOf
        public void CreateNewIndexOf<T>(bool withArchiv)
            where T : XPOBaseItem
        {
            try
            {
                // The reset runs here and again in finally, so it also happens when indexing
                // throws.
                ResetDataCacheNode();
                using (var session = UnitOfWorkExtensions.CreateUnitOfWork())
                {
                    var TCInfo = session.GetClassInfo<T>();
                    // When withArchiv is set, stored items of T are deleted and no folder is
                    // indexed.
                    if (withArchiv)
                        _ = session.DeleteItems<T>(0);
                    else
                    {
                        // Types other than XPOContact and XPOActivity keep this empty sequence, so
                        // no worker runs.
                        var folders = Enumerable.Empty<Configuration.Config.OutlookConfig.OLFolderConfig>();
                        if (TCInfo.ClassType is Type tCls && tCls == typeof(XPOContact))
                            folders = Common.OIConfig.Outlook.GetContactFolders().Where(f => !f.IsArchiv);
                        else if (TCInfo.ClassType is Type _tCls && _tCls == typeof(XPOActivity))
                            folders = Common.OIConfig.GetWorkingTaskFolders();

                        // Each worker is disposed right after its DoWork call.
                        folders.Select(x => new FolderIndexWorker(x), true)
                               .ForEach(x => { using (x) x.DoWork(); });
                    }
                }
            }
            catch (Exception ex)
            {
                // Exceptions are not rethrown; they are passed to Show with an empty string.
                ex.Show("");
            }
            finally
            {
                ResetDataCacheNode();
            }
        }
        #endregion

        #endregion

    }
}
