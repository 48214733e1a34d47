// Stand-in for DevExpress.XtraReports.Extensions (the report designer, a designer host program): a plain
// stand-in. The MDI controller opens a report in a design panel that shows the report's name and fields;
// commands (save, save as, preview) go to the command handlers added, then save the layout or show the
// preview of the report stand-in. The ribbon pages, groups and dock panels are the ribbon and dock ones.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraBars.Docking;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraReports.UI;

namespace DevExpress.XtraReports.UserDesigner
{
    public enum ReportState { None, Opening, Opened, Changed, Saved, Closing }
    public enum ReportCommand { None, NewReport, OpenFile, SaveFile, SaveFileAs, SaveAll, Close, ShowPreviewTab, ShowDesignerTab, Exit }

    /// <summary>A handler of designer commands.</summary>
    public interface ICommandHandler
    {
        void HandleCommand(ReportCommand command, object[] args);
        bool CanHandleCommand(ReportCommand command, ref bool useNextHandler);
    }

    /// <summary>The panel a report is designed in: here it lists the report's name.</summary>
    public class XRDesignPanel : Panel
    {
        readonly Label info = new Label { Dock = DockStyle.Fill };
        readonly List<ICommandHandler> handlers = new List<ICommandHandler>();
        XtraReport report;
        public XRDesignPanel() { Controls.Add(info); }
        public XtraReport Report => report;
        public string FileName { get; set; } = "";
        public ReportState ReportState { get; set; }
        public void OpenReport(XtraReport r) { report = r; ReportState = ReportState.Opened; info.Text = r?.Name ?? ""; }
        public void AddCommandHandler(ICommandHandler handler) => handlers.Insert(0, handler);
        public void RemoveCommandHandler(ICommandHandler handler) => handlers.Remove(handler);

        /// <summary>Gives the command to the first handler that takes it; else saves or previews the report itself.</summary>
        public void ExecCommand(ReportCommand command, object[] args = null)
        {
            foreach (var h in handlers)
            {
                bool next = false;
                if (h.CanHandleCommand(command, ref next)) { h.HandleCommand(command, args ?? new object[0]); if (!next) return; }
            }
            if ((command == ReportCommand.SaveFile || command == ReportCommand.SaveFileAs) && report != null && FileName != "") { report.SaveLayoutToXml(FileName); ReportState = ReportState.Saved; }
            // The preview opens in a window of its own, where DevExpress's designer switches the
            // panel to its preview tab.
            if (command == ReportCommand.ShowPreviewTab) report?.ShowPreview();
        }

        /// <summary>
        /// Only ReportTabControl is served, as a new instance on each call, and every other type
        /// gives null; DevExpress's design panel serves its designer services here.
        /// </summary>
        public new object GetService(Type serviceType) => serviceType == typeof(DevExpress.XtraReports.Design.ReportTabControl) ? new DevExpress.XtraReports.Design.ReportTabControl(report) : null;

        public static SaveFileDialog CreateSaveFileDialog(XtraReport report, string fileName) =>
            new SaveFileDialog { FileName = fileName, Filter = "Report (*.repx)|*.repx", DefaultExt = "repx" };
    }

    /// <summary>Opens reports in design panels on its form.</summary>
    public class XRDesignMdiController : Component
    {
        public XRDesignMdiController() { }
        public XRDesignMdiController(IContainer container) { container?.Add(this); }
        public XRDesignPanel ActiveDesignPanel { get; private set; }
        public Form Form { get; set; }
        public ContainerControl ContainerControl { get; set; }
        public void OpenReport(XtraReport report)
        {
            ActiveDesignPanel = new XRDesignPanel { Dock = DockStyle.Fill };
            ActiveDesignPanel.OpenReport(report);
            (ContainerControl ?? Form)?.Controls.Add(ActiveDesignPanel);
            DesignPanelLoaded?.Invoke(this, new DesignerLoadedEventArgs(ActiveDesignPanel));
        }
        public void AddCommandHandler(ICommandHandler handler) => ActiveDesignPanel?.AddCommandHandler(handler);
        public event DesignerLoadedEventHandler DesignPanelLoaded;
        /// <summary>
        /// Never raised in this stub; DevExpress raises it when a designer document becomes active.
        /// </summary>
        public event EventHandler AnyDocumentActivated;
    }

    public class DesignerLoadedEventArgs : EventArgs { public DesignerLoadedEventArgs(XRDesignPanel panel) { DesignPanel = panel; } public XRDesignPanel DesignPanel { get; } }
    public delegate void DesignerLoadedEventHandler(object sender, DesignerLoadedEventArgs e);

    /// <summary>
    /// Only holds these settings and adds nothing to the ribbon, where DevExpress's controller
    /// fills it with the designer's pages and commands.
    /// </summary>
    public class XRDesignRibbonController : Component
    {
        public XRDesignRibbonController() { }
        public XRDesignRibbonController(IContainer container) { container?.Add(this); }
        public RibbonControl RibbonControl { get; set; }
        public RibbonStatusBar RibbonStatusBar { get; set; }
        public XRDesignPanel XRDesignPanel { get; set; }
    }

    public class XRDesignDockManager : DockManager
    {
        public XRDesignDockManager() { }
        public XRDesignDockManager(IContainer container) : base(container) { }
        public XRDesignPanel XRDesignPanel { get; set; }
    }

    public class XRTabbedMdiManager : Component
    {
        public XRTabbedMdiManager() { }
        public XRTabbedMdiManager(IContainer container) { container?.Add(this); }
        public Form MdiParent { get; set; }
    }

    public class XRDesignRibbonPage : RibbonPage { }
    public class XRDesignRibbonPageGroup : RibbonPageGroup { public XRDesignRibbonPageGroupKind Kind { get; set; } }
    public enum XRDesignRibbonPageGroupKind { Report, Edit, Font, Alignment, SizeAndLayout, Zoom, View, Scripts, HtmlNavigation }
    public class DesignControlContainer : ControlContainer { }
    public class DesignDockPanel : DockPanel { public XRDesignPanel XRDesignPanel { get; set; } }
    public class GroupAndSortDockPanel : DesignDockPanel { }
    public class ErrorListDockPanel : DesignDockPanel { }
    public class ToolBoxDockPanel : DesignDockPanel { }
    public class ReportExplorerDockPanel : DesignDockPanel { }
    public class FieldListDockPanel : DesignDockPanel { }
    public class PropertyGridDockPanel : DesignDockPanel { }
}

namespace DevExpress.XtraReports.Design
{
    /// <summary>The design panel's tabs; PrintingSystem exports the report.</summary>
    public class ReportTabControl
    {
        internal ReportTabControl(XtraReport report) { PrintingSystem = new ReportPrintingSystem(report); }
        public ReportPrintingSystem PrintingSystem { get; }
    }

    public class ReportPrintingSystem
    {
        readonly XtraReport report;
        internal ReportPrintingSystem(XtraReport report) { this.report = report; }
        public void ExportToPdf(string path) => report?.ExportToPdf(path);
    }
}

namespace DevExpress.XtraPrinting.Preview
{
    public class PrintPreviewRibbonPage : RibbonPage { }
    public class PrintPreviewRibbonPageGroup : RibbonPageGroup { }
}
