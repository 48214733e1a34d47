using System.IO;
using DevExpress.Data.Filtering;
using DevExpress.DashboardCommon;
using DevExpress.Xpo;
using DevExpress.XtraBars.Docking;
using Elledex.Core;
using Elledex.Core.Items;

namespace Elledex.Forms
{
    /// <summary>
    /// The dashboard of one contact (and activity) in a dock panel of a screen: the dashboard file
    /// Views\Dashboard.xml under the local working path, its sources dsContacts and dsTasks holding the
    /// contact's rows and its activities (only the given activity when a task ID is given).
    /// </summary>
    public class DashboardControl : DashboardViewerControl
    {
        UnitOfWork unitOfWork;

        /// <summary>Puts a dashboard for the contact into a new panel of the dock manager.</summary>
        public static DashboardControl Create(DockManager dockManager, string customerID, string oiContactID, string oiTaskID = "")
        {
            var control = new DashboardControl { Dock = System.Windows.Forms.DockStyle.Fill };
            var panel = dockManager.AddPanel(DockingStyle.Right);
            panel.Text = "Dashboard";
            panel.Controls.Add(control);
            control.LoadDashboard(customerID, oiContactID, oiTaskID);
            return control;
        }

        public void LoadDashboard(string customerID, string oiContactID, string oiTaskID)
        {
            unitOfWork?.Dispose();
            unitOfWork = UnitOfWorkExtensions.CreateUnitOfWork();
            var dashboard = new Dashboard();
            var fileName = Path.Combine(Common.LocalWorkingPath, "Views", "Dashboard.xml");
            if (File.Exists(fileName)) dashboard.LoadFromXml(fileName);
            var contacts = new XPCollection(unitOfWork, typeof(XPOContact), CriteriaOperator.Parse("[OIContactID] = ? Or [CustomerID] = ?", oiContactID ?? "", customerID ?? ""));
            var tasks = string.IsNullOrEmpty(oiTaskID)
                ? new XPCollection(unitOfWork, typeof(XPOActivity), CriteriaOperator.Parse("[OIContactID] = ?", oiContactID ?? ""))
                : new XPCollection(unitOfWork, typeof(XPOActivity), CriteriaOperator.Parse("[OITaskID] = ?", oiTaskID));
            SetData(dashboard, "dsContacts", contacts);
            SetData(dashboard, "dsTasks", tasks);
            Dashboard = dashboard;
        }

        static void SetData(Dashboard dashboard, string componentName, object data)
        {
            var source = dashboard.DataSources.Find(s => s.ComponentName == componentName);
            if (source == null)
            {
                source = new DashboardObjectDataSource(componentName);
                dashboard.DataSources.Add(source);
            }
            source.Data = data;
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing) unitOfWork?.Dispose();
            base.Dispose(disposing);
        }
    }
}
