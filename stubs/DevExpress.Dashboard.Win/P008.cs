// Stand-in for DevExpress's dashboard designer (008's DashboardDesignerForm): the viewer of the Dashboard
// stand-in; nothing is edited here, so the dashboard is never modified.
namespace DevExpress.DataAccess
{
    public enum DocumentLoadingBehavior { Default, LoadAsIs }
}

namespace DevExpress.DashboardWin
{
    public class DashboardDesigner : DashboardViewer
    {
        public bool IsDashboardModified { get; set; }
    }
}
