/*
 * A DevExpress dashboard viewer that can join a component container, and carries two option flags
 * that this class only stores.
 */
using System.ComponentModel;

namespace Elledex.Forms
{
    /// <summary>The main window's dashboard viewer (008's DashboardViewerExtensions.LoadDashboardEx loads its dashboard).</summary>
    public class DashboardViewerControl : DevExpress.DashboardWin.DashboardViewer
    {
        public DashboardViewerControl()
        {
        }

        public DashboardViewerControl(IContainer container) : this()
        {
            // A null container is skipped, and the viewer is then not registered with one.
            container?.Add(this);
        }

        public bool OptionClearDataSourcesOnDataLoadingError { get; set; }

        public bool OptionShowDesignerButton { get; set; }
    }
}
