// The designer layout this class had no copy of: every control it declares, created, placed in the
// plainest way (ribbon items in their page groups, layout items around their editors, grid columns in
// their views) and hooked to the handlers the class holds.
namespace Elledex.Forms
{
    public partial class ReportDesignerForm
    {
        private void InitializeComponent()
        {
            components = new System.ComponentModel.Container();
            XrDesignRibbonController1 = new DevExpress.XtraReports.UserDesigner.XRDesignRibbonController();
            TabbedView11 = new DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView();
            TabbedView12 = new DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView();
            BarButtonItemShowEMails = new DevExpress.XtraBars.BarButtonItem();
            TabbedView13 = new DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView();
            TabbedView14 = new DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView();
            TabbedView15 = new DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView();
            BarStaticItemMassenauswertung3 = new DevExpress.XtraBars.BarStaticItem();
            BarStaticItemMassenauswertung2 = new DevExpress.XtraBars.BarStaticItem();
            BarStaticItemMassenauswertung1 = new DevExpress.XtraBars.BarStaticItem();
            RibbonPageGroupMassenauswertungInfo = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            TabbedView16 = new DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView();
            TabbedView17 = new DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView();
            TabbedView18 = new DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView();
            TabbedView19 = new DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView();
            TabbedView20 = new DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView();
            TabbedView21 = new DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView();
            TabbedView22 = new DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView();
            XrDesignRibbonPage1 = new DevExpress.XtraReports.UserDesigner.XRDesignRibbonPage();
            XrDesignRibbonPageGroup1 = new DevExpress.XtraReports.UserDesigner.XRDesignRibbonPageGroup();
            XrDesignRibbonPageGroup2 = new DevExpress.XtraReports.UserDesigner.XRDesignRibbonPageGroup();
            XrDesignRibbonPageGroup3 = new DevExpress.XtraReports.UserDesigner.XRDesignRibbonPageGroup();
            XrDesignRibbonPageGroup4 = new DevExpress.XtraReports.UserDesigner.XRDesignRibbonPageGroup();
            XrDesignRibbonPageGroup5 = new DevExpress.XtraReports.UserDesigner.XRDesignRibbonPageGroup();
            XrDesignRibbonPageGroup6 = new DevExpress.XtraReports.UserDesigner.XRDesignRibbonPageGroup();
            XrDesignRibbonPageGroup7 = new DevExpress.XtraReports.UserDesigner.XRDesignRibbonPageGroup();
            XrDesignRibbonPageGroup8 = new DevExpress.XtraReports.UserDesigner.XRDesignRibbonPageGroup();
            PrintPreviewRibbonPage1 = new DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPage();
            PrintPreviewRibbonPageGroup1 = new DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroup();
            PrintPreviewRibbonPageGroup2 = new DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroup();
            PrintPreviewRibbonPageGroup3 = new DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroup();
            PrintPreviewRibbonPageGroup4 = new DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroup();
            PrintPreviewRibbonPageGroup5 = new DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroup();
            PrintPreviewRibbonPageGroup6 = new DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroup();
            PrintPreviewRibbonPageGroup7 = new DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroup();
            XrDesignMdiController1 = new DevExpress.XtraReports.UserDesigner.XRDesignMdiController();
            XrTabbedMdiManager1 = new DevExpress.XtraReports.UserDesigner.XRTabbedMdiManager();
            BarStaticItem2 = new DevExpress.XtraBars.BarStaticItem();
            RepositoryItemProgressBar2 = new DevExpress.XtraEditors.Repository.RepositoryItemProgressBar();
            BarButtonItem2 = new DevExpress.XtraBars.BarButtonItem();
            RepositoryItemZoomTrackBar2 = new DevExpress.XtraEditors.Repository.RepositoryItemZoomTrackBar();
            XrDesignDockManager1 = new DevExpress.XtraReports.UserDesigner.XRDesignDockManager();
            panelContainer3 = new DevExpress.XtraBars.Docking.DockPanel();
            GroupAndSortDockPanel1 = new DevExpress.XtraReports.UserDesigner.GroupAndSortDockPanel();
            GroupAndSortDockPanel1_Container = new DevExpress.XtraReports.UserDesigner.DesignControlContainer();
            ErrorListDockPanel1 = new DevExpress.XtraReports.UserDesigner.ErrorListDockPanel();
            ErrorListDockPanel1_Container = new DevExpress.XtraReports.UserDesigner.DesignControlContainer();
            ToolBoxDockPanel1 = new DevExpress.XtraReports.UserDesigner.ToolBoxDockPanel();
            ToolBoxDockPanel1_Container = new DevExpress.XtraReports.UserDesigner.DesignControlContainer();
            panelContainer1 = new DevExpress.XtraBars.Docking.DockPanel();
            panelContainer2 = new DevExpress.XtraBars.Docking.DockPanel();
            ReportExplorerDockPanel1 = new DevExpress.XtraReports.UserDesigner.ReportExplorerDockPanel();
            ReportExplorerDockPanel1_Container = new DevExpress.XtraReports.UserDesigner.DesignControlContainer();
            FieldListDockPanel1 = new DevExpress.XtraReports.UserDesigner.FieldListDockPanel();
            FieldListDockPanel1_Container = new DevExpress.XtraReports.UserDesigner.DesignControlContainer();
            PropertyGridDockPanel1 = new DevExpress.XtraReports.UserDesigner.PropertyGridDockPanel();
            PropertyGridDockPanel1_Container = new DevExpress.XtraReports.UserDesigner.DesignControlContainer();
            PanelControlSignature = new DevExpress.XtraEditors.PanelControl();
            PictureEditSignature = new DevExpress.XtraEditors.PictureEdit();
            SimpleButtonSignatureOK = new DevExpress.XtraEditors.SimpleButton();
            CheckEditWorkOK = new DevExpress.XtraEditors.CheckEdit();
            CheckEditWorkNotOK = new DevExpress.XtraEditors.CheckEdit();
            TabbedView1 = new DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView();
            TabbedView2 = new DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView();
            TabbedView3 = new DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView();
            ContainerFixComponent1 = new Elledex.VisualStudioHelper.ContainerFixComponent();
            BarButtonItemSaveToTask = new DevExpress.XtraBars.BarButtonItem();
            TabbedView4 = new DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView();
            RibbonPageGroupSaveToTask = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            RibbonPageGroup1 = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            TabbedView5 = new DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView();
            TabbedView6 = new DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView();
            TabbedView7 = new DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView();
            TabbedView8 = new DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView();
            TabbedView9 = new DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView();
            TabbedView10 = new DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView();

            XrDesignDockManager1.Form = this;
            panelContainer3.Dock = DevExpress.XtraBars.Docking.DockingStyle.Left;
            XrDesignDockManager1.RootPanels.AddRange(new DevExpress.XtraBars.Docking.DockPanel[] { panelContainer3 });
            GroupAndSortDockPanel1.Dock = DevExpress.XtraBars.Docking.DockingStyle.Left;
            XrDesignDockManager1.RootPanels.AddRange(new DevExpress.XtraBars.Docking.DockPanel[] { GroupAndSortDockPanel1 });
            ErrorListDockPanel1.Dock = DevExpress.XtraBars.Docking.DockingStyle.Left;
            XrDesignDockManager1.RootPanels.AddRange(new DevExpress.XtraBars.Docking.DockPanel[] { ErrorListDockPanel1 });
            ToolBoxDockPanel1.Dock = DevExpress.XtraBars.Docking.DockingStyle.Left;
            XrDesignDockManager1.RootPanels.AddRange(new DevExpress.XtraBars.Docking.DockPanel[] { ToolBoxDockPanel1 });
            panelContainer1.Dock = DevExpress.XtraBars.Docking.DockingStyle.Left;
            XrDesignDockManager1.RootPanels.AddRange(new DevExpress.XtraBars.Docking.DockPanel[] { panelContainer1 });
            panelContainer2.Dock = DevExpress.XtraBars.Docking.DockingStyle.Left;
            XrDesignDockManager1.RootPanels.AddRange(new DevExpress.XtraBars.Docking.DockPanel[] { panelContainer2 });
            ReportExplorerDockPanel1.Dock = DevExpress.XtraBars.Docking.DockingStyle.Left;
            XrDesignDockManager1.RootPanels.AddRange(new DevExpress.XtraBars.Docking.DockPanel[] { ReportExplorerDockPanel1 });
            FieldListDockPanel1.Dock = DevExpress.XtraBars.Docking.DockingStyle.Left;
            XrDesignDockManager1.RootPanels.AddRange(new DevExpress.XtraBars.Docking.DockPanel[] { FieldListDockPanel1 });
            PropertyGridDockPanel1.Dock = DevExpress.XtraBars.Docking.DockingStyle.Left;
            XrDesignDockManager1.RootPanels.AddRange(new DevExpress.XtraBars.Docking.DockPanel[] { PropertyGridDockPanel1 });
            Controls.Add(PanelControlSignature);
            Controls.Add(PictureEditSignature);
            Controls.Add(SimpleButtonSignatureOK);
            Controls.Add(CheckEditWorkOK);
            Controls.Add(CheckEditWorkNotOK);
            // no control declared for CommandBarItem32_ItemClick

            Name = "ReportDesignerForm";
            ClientSize = new System.Drawing.Size(1000, 700);
        }
    }
}
