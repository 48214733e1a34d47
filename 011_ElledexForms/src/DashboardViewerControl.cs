using System.ComponentModel;
using System.IO;

namespace Elledex.Forms
{
    /// <summary>The main window's dashboard viewer: LoadDashboardEx loads a dashboard file when there is one.</summary>
    public class DashboardViewerControl : DevExpress.DashboardWin.DashboardViewer
    {
        public DashboardViewerControl()
        {
        }

        public DashboardViewerControl(IContainer container) : this()
        {
            container?.Add(this);
        }

        public bool OptionClearDataSourcesOnDataLoadingError { get; set; }

        public bool OptionShowDesignerButton { get; set; }

        public void LoadDashboardEx(string fileName)
        {
            if (string.IsNullOrEmpty(fileName) || !File.Exists(fileName)) return;
            DashboardFileName = fileName;
            LoadDashboard(fileName);
        }
    }
}
