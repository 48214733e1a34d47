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

namespace DevExpress.DashboardWin
{
    /// <summary>The designer's code brackets the viewer's settings with BeginInit/EndInit (008's MainForm).</summary>
    public partial class DashboardViewer : System.ComponentModel.ISupportInitialize
    {
        public void BeginInit() { }
        public void EndInit() { }
    }
}
