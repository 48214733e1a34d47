// Stand-in for DevExpress Dashboard: reloading one item's or one data source's data (011's dashboard extensions);
// the viewer reads every item's rows again.
using DevExpress.DashboardCommon;

namespace DevExpress.DashboardWin
{
    public partial class DashboardViewer
    {
        public void ReloadDataAsync(string dashboardItemName) => ReloadData();
        public void ReloadDataSource(IDashboardDataSource dataSource) => ReloadData();
    }
}
