/*
 * Links a window's bar items, grid and dashboard to the Indexer's observable streams. The
 * properties are set first, then Initialize subscribes, and each callback reaches the controls
 * through OnUI. The running state enables the refresh button and shows or hides the message and
 * progress items. The folder path and item counts drive the progress value. Refreshed-contact,
 * refreshed-activity and completion signals reload the XPO sources, the grid and possibly the
 * dashboard. Subscriptions live in one CompositeDisposable that is released when the component is
 * disposed.
 */
using System;
using System.ComponentModel;
using System.Reactive.Disposables;
using System.Reactive.Linq;
using System.Windows.Forms;
using DevExpress.Xpo;
using DevExpress.XtraBars;
using DevExpress.XtraGrid.Views.Grid;
using Elledex.Core;
using Elledex.Core.Items;

namespace Elledex.Forms
{
    /// <summary>
    /// Connects a window to the indexer: its refresh button starts a full index run, the message and
    /// progress items show the folder and item being indexed, and the lists and dashboard it names are
    /// reloaded when the indexer has refreshed items or completed (the dashboard's contact or activity items, unless the
    /// user configuration's DisableDashboardAutoRefresh is set).
    /// </summary>
    public class IndexerConnector : Component
    {
        private readonly CompositeDisposable subscriptions = new CompositeDisposable();
        /// <summary>
        /// Holds the last item count of the folder being indexed. It is written straight from the
        /// stream rather than through OnUI, and it is read by the progress callback.
        /// </summary>
        private int folderItemsCount;

        public IndexerConnector()
        {
        }

        public IndexerConnector(IContainer container) : this()
        {
            // Joining the container lets the container dispose this component, which ends the
            // subscriptions.
            container?.Add(this);
        }

        public ContainerControl ContainerControl { get; set; }
        public DevExpress.DashboardWin.DashboardViewer DashboardViewer { get; set; }
        public GridView GridViewMain { get; set; }
        public bool IsReloadContactOnly { get; set; }
        public BarEditItem MessageControl { get; set; }
        public BarEditItem ProgressControl { get; set; }
        public BarButtonItem RefreshButton { get; set; }
        public Session Session { get; set; }
        public XPCollection XpCollectionContacts { get; set; }
        public XPInstantFeedbackSource XpInstantFeedbackSourceTask { get; set; }

        public void Initialize()
        {
            // This click handler is not part of subscriptions, so Dispose does not detach it.
            if (RefreshButton != null) RefreshButton.ItemClick += (sender, e) => Indexer.StartIndexAll();
            subscriptions.Add(Indexer.GetIndexerIsRunning().Subscribe(running => OnUI(() =>
            {
                if (RefreshButton != null) RefreshButton.Enabled = !running;
                if (MessageControl != null) MessageControl.Visibility = running ? BarItemVisibility.Always : BarItemVisibility.Never;
                if (ProgressControl != null) ProgressControl.Visibility = running ? BarItemVisibility.Always : BarItemVisibility.Never;
            })));
            subscriptions.Add(Indexer.GetCurrentFolderPath().Subscribe(path => OnUI(() => { if (MessageControl != null) MessageControl.EditValue = path; })));
            subscriptions.Add(Indexer.GetCurrentFolderItemsCount().Subscribe(count => folderItemsCount = count));
            subscriptions.Add(Indexer.GetCurrentItem().Subscribe(item => OnUI(() =>
            {
                // This is an integer percentage: item 37 of 50 gives 3700 / 50 = 74, and item 1 of
                // 3 gives 33. Min caps the value at 100, and a count of 0 skips the update so
                // nothing is divided by zero.
                if (ProgressControl != null && folderItemsCount > 0) ProgressControl.EditValue = Math.Min(100, item * 100 / folderItemsCount);
            })));
            subscriptions.Add(Indexer.GetRefreshedContacts().Subscribe(oid => OnUI(() =>
            {
                ReloadContacts();
                if (IsDashboardAutoRefresh) DashboardViewer.ReloadDataForDataDashboardItemsWithDashboardXpoDataSource<XPOContact>();
            })));
            // IsReloadContactOnly is read only here, so it must be set before Initialize. When it
            // is true, activity refreshes are never subscribed.
            if (!IsReloadContactOnly)
            {
                subscriptions.Add(Indexer.GetRefreshedActivityies().Subscribe(oid => OnUI(() =>
                {
                    ReloadActivities();
                    if (IsDashboardAutoRefresh) DashboardViewer.ReloadDataForDataDashboardItemsWithDashboardXpoDataSource<XPOActivity>();
                })));
            }
            // Only a true completion triggers a reload. The dashboard then reloads all of its
            // XPO-backed items rather than those of one item type.
            subscriptions.Add(Indexer.GetIndexerIsCompleted().Where(completed => completed).Subscribe(completed => OnUI(() =>
            {
                ReloadContacts();
                if (!IsReloadContactOnly) ReloadActivities();
                if (IsDashboardAutoRefresh) DashboardViewer.ReloadDataForDataDashboardItemsWithDashboardXpoDataSource();
            })));
        }

        /// <summary>The dashboard follows the index unless the user configuration turns that off (DisableDashboardAutoRefresh).</summary>
        private bool IsDashboardAutoRefresh => DashboardViewer != null && Common.OIConfigUser?.DisableDashboardAutoRefresh != true;

        private void ReloadContacts()
        {
            XpCollectionContacts?.Reload();
            GridViewMain?.RefreshData();
        }

        private void ReloadActivities()
        {
            XpInstantFeedbackSourceTask?.Refresh();
            GridViewMain?.RefreshData();
        }

        private void OnUI(Action action)
        {
            // Off the UI thread with a created handle, the action is queued with BeginInvoke. With
            // no container, or with a container whose handle is not yet created, it runs at once
            // on the calling thread. It is dropped if the container is disposed.
            if (ContainerControl != null && ContainerControl.IsHandleCreated && ContainerControl.InvokeRequired)
            {
                ContainerControl.BeginInvoke(action);
            }
            else if (ContainerControl == null || !ContainerControl.IsDisposed)
            {
                action();
            }
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing) subscriptions.Dispose();
            base.Dispose(disposing);
        }
    }
}
