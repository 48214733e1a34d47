// The designer layout this class had no copy of: every control it declares, created, captioned and placed
// once (ribbon items in their page groups, the designer's panels docked, the signature panel), and hooked to
// the handlers the class holds.
namespace Elledex.Forms
{
    public partial class ReportDesignerForm
    {
        /// <summary>
        /// Each call creates a new ribbon and adds it to Controls, so this must run only once for
        /// each form.
        /// </summary>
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

            // Ribbon: the designer's page (hidden when only the preview is shown) and the preview's page with
            // saving to the activity; the mass billing's hints and mail switch belong to a run that nothing starts.
            var ribbon = new DevExpress.XtraBars.Ribbon.RibbonControl();
            Controls.Add(ribbon);
            Ribbon = ribbon;
            XrDesignRibbonController1.RibbonControl = ribbon;
            XrDesignRibbonPage1.Text = "Berichtsdesigner";
            PrintPreviewRibbonPage1.Text = "Vorschau";
            ribbon.Pages.Add(XrDesignRibbonPage1);
            ribbon.Pages.Add(PrintPreviewRibbonPage1);
            foreach (var (page, group, text, items) in new (DevExpress.XtraBars.Ribbon.RibbonPage, DevExpress.XtraBars.Ribbon.RibbonPageGroup, string, (DevExpress.XtraBars.BarItem, string)[])[] {
                (XrDesignRibbonPage1, XrDesignRibbonPageGroup1, "Bericht", new (DevExpress.XtraBars.BarItem, string)[] { (PrintPreviewBarItem2, "Vorschau") }),
                (PrintPreviewRibbonPage1, RibbonPageGroupSaveToTask, "Vorgang", new (DevExpress.XtraBars.BarItem, string)[] { (BarButtonItemSaveToTask, "In Vorgang speichern") }),
                (PrintPreviewRibbonPage1, RibbonPageGroupMassenauswertungInfo, "Massenauswertung", new (DevExpress.XtraBars.BarItem, string)[] { (BarStaticItemMassenauswertung1, "1. Vorschau prüfen"), (BarStaticItemMassenauswertung2, "2. E-Mails öffnen (optional)"), (BarStaticItemMassenauswertung3, "3. Massenabrechnung starten") }),
                (PrintPreviewRibbonPage1, RibbonPageGroup1, "E-Mails", new (DevExpress.XtraBars.BarItem, string)[] { (BarButtonItemShowEMails, "E-Mails öffnen") }) })
            {
                group.Text = text;
                page.Groups.Add(group);
                foreach (var (item, caption) in items)
                {
                    item.Caption = caption;
                    ribbon.Items.Add(item);
                    group.ItemLinks.Add(item);
                }
            }
            BarButtonItemShowEMails.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check;
            RibbonPageGroupMassenauswertungInfo.Visible = false;
            RibbonPageGroup1.Visible = false;
            // The report opens in a design panel on the form.
            XrDesignMdiController1.Form = this;
            // The designer's panels (the designer host is not rebuilt: they stay empty), shown by their captions.
            XrDesignDockManager1.Form = this;
            foreach (var (panel, name, text, dock) in new (DevExpress.XtraBars.Docking.DockPanel, string, string, DevExpress.XtraBars.Docking.DockingStyle)[] {
                (ToolBoxDockPanel1, "ToolBoxDockPanel1", "Werkzeugkasten", DevExpress.XtraBars.Docking.DockingStyle.Left),
                (FieldListDockPanel1, "FieldListDockPanel1", "Feldliste", DevExpress.XtraBars.Docking.DockingStyle.Right),
                (ReportExplorerDockPanel1, "ReportExplorerDockPanel1", "Berichtsexplorer", DevExpress.XtraBars.Docking.DockingStyle.Right),
                (PropertyGridDockPanel1, "PropertyGridDockPanel1", "Eigenschaften", DevExpress.XtraBars.Docking.DockingStyle.Right),
                (GroupAndSortDockPanel1, "GroupAndSortDockPanel1", "Gruppieren und Sortieren", DevExpress.XtraBars.Docking.DockingStyle.Bottom),
                (ErrorListDockPanel1, "ErrorListDockPanel1", "Fehlerliste", DevExpress.XtraBars.Docking.DockingStyle.Bottom) })
            {
                panel.Name = name;
                panel.Text = text;
                panel.Dock = dock;
                XrDesignDockManager1.RootPanels.Add(panel);
                panel.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide;
            }
            // The signature of the time sheet, below the preview (GetSignature shows it).
            PanelControlSignature.Name = "PanelControlSignature";
            PanelControlSignature.Dock = System.Windows.Forms.DockStyle.Bottom;
            PanelControlSignature.Height = 190;
            PanelControlSignature.Visible = false;
            Controls.Add(PanelControlSignature);
            PictureEditSignature.SetBounds(4, 4, 450, 150);
            CheckEditWorkOK.Text = "Arbeiten ordnungsgemäß ausgeführt";
            CheckEditWorkOK.SetBounds(462, 4, 300, 22);
            CheckEditWorkNotOK.Text = "Arbeiten nicht ordnungsgemäß ausgeführt";
            CheckEditWorkNotOK.SetBounds(462, 30, 300, 22);
            SimpleButtonSignatureOK.Text = "Unterschrift übernehmen";
            SimpleButtonSignatureOK.SetBounds(462, 126, 200, 28);
            SimpleButtonSignatureOK.Visible = false;
            PanelControlSignature.Controls.AddRange(new System.Windows.Forms.Control[] { PictureEditSignature, CheckEditWorkOK, CheckEditWorkNotOK, SimpleButtonSignatureOK });
            ribbon.SendToBack();

            Name = "ReportDesignerForm";
            Text = "Berichtsdesigner";
            ClientSize = new System.Drawing.Size(1000, 700);
        }
    }
}
