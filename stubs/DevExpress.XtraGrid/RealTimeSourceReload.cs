// Stand-in for DevExpress's grid (011's appointments list): a grid on a RealTimeSource shows its rows again
// when the source is reloaded or given another data source, as the real source passes its changes on.
namespace DevExpress.XtraGrid
{
    public partial class GridControl
    {
        DevExpress.Data.RealTimeSource watchedRealTime;

        void WatchRealTimeSource(DevExpress.Data.RealTimeSource source)
        {
            if (watchedRealTime != null) watchedRealTime.Reloaded -= OnRealTimeSourceReloaded;
            watchedRealTime = source;
            if (watchedRealTime != null) watchedRealTime.Reloaded += OnRealTimeSourceReloaded;
        }

        void OnRealTimeSourceReloaded(object sender, System.EventArgs e)
        {
            if (IsDisposed) return;
            if (InvokeRequired) BeginInvoke(new System.Action(ShowRowsAgain)); else ShowRowsAgain();
        }

        // The inner grid reads the source's list anew only when it is bound again.
        void ShowRowsAgain()
        {
            Grid.DataSource = null;
            Refresh();
        }
    }
}
