using DevExpress.XtraBars.Docking;

namespace Elledex.Forms
{
    /// <summary>The activity's external recipients ("Verteiler Extern"), in a dock panel below its fields.</summary>
    public partial class ActivityForm
    {
        internal DockManager DockManager1;
        internal DockPanel DockPanelVerteiler;
        internal VerteilerControl VerteilerControl1;

        private void InitializeVerteiler()
        {
            DockManager1 = new DockManager(components) { Form = this };
            DockPanelVerteiler = new DockPanel { Text = "Verteiler Extern", Dock = DockingStyle.Bottom, Height = 160 };
            var container = new ControlContainer();
            VerteilerControl1 = new VerteilerControl { Dock = System.Windows.Forms.DockStyle.Fill };
            container.Controls.Add(VerteilerControl1);
            DockPanelVerteiler.Controls.Add(container);
            DockManager1.RootPanels.Add(DockPanelVerteiler);
            // The control captions its columns as it comes on screen: shown, the list shows them.
            Shown += (s, e) => VerteilerControl1.VerteilerGridControl.RefreshDataSource();
        }
    }
}
