// Stand-in for DevExpress.XtraBars.Docking and Docking2010 (DevExpress's dock panels and document
// manager): a dock panel is a Windows Forms panel docked at a side of the manager's form, with a caption;
// the document manager hosts the documents of its form as Windows Forms tabs.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Utils;

namespace DevExpress.XtraBars.Docking
{
    public enum DockingStyle { Float, Top, Bottom, Left, Right, Fill }
    public enum DockVisibility { Visible, Hidden, AutoHide }

    /// <summary>Keeps the dock panels of a form; the root panels dock on the form.</summary>
    public class DockManager : Component, ISupportInitialize
    {
        ContainerControl form;
        public DockManager() { RootPanels = new DockPanelCollection(this); }
        public DockManager(IContainer container) : this() { container?.Add(this); }
        public ContainerControl Form
        {
            get => form;
            set
            {
                if (form != null) form.ControlAdded -= Arrange;
                form = value;
                if (form != null) form.ControlAdded += Arrange;
                foreach (var p in RootPanels) Place(p);
            }
        }
        public DockPanelCollection RootPanels { get; }
        public IEnumerable<DockPanel> Panels => RootPanels;
        public AutoHideContainerCollection AutoHideContainers { get; } = new AutoHideContainerCollection();
        public StringCollectionEx TopZIndexControls { get; } = new StringCollectionEx();
        public BarAndDockingController Controller { get; set; }
        public BarManager MenuManager { get; set; }
        public DockManagerOptionsLayout OptionsLayout { get; } = new DockManagerOptionsLayout();
        public string LayoutVersion { get; set; } = "";
        public DockingOptions DockingOptions { get; } = new DockingOptions();
        public int AutoHideSpeed { get; set; }
        public object Images { get; set; }
        public DockPanel ActivePanel { get; set; }
        public void BeginInit() { }
        public void EndInit() { }
        public void ForceInitialize() { }
        public void BeginUpdate() { }
        public void EndUpdate() { }
        public DockPanel AddPanel(DockingStyle dock) { var p = new DockPanel { Dock = dock }; RootPanels.Add(p); return p; }
        public void SaveLayoutToXml(string file) { }
        public void SaveLayoutToStream(System.IO.Stream s) { }
        public void RestoreLayoutFromXml(string file) => BeforeLoadLayout?.Invoke(this, new LayoutAllowEventArgs(""));
        public void RestoreLayoutFromStream(System.IO.Stream s) => BeforeLoadLayout?.Invoke(this, new LayoutAllowEventArgs(""));

        internal void Place(DockPanel panel)
        {
            panel.Manager = this;
            if (form != null && panel.Parent == null && panel.Dock != DockingStyle.Float) form.Controls.Add(panel);
        }

        /// <summary>Docks the panels inside the ribbon, bars and status bar, and outside the form's other controls.</summary>
        void Arrange(object sender, ControlEventArgs e)
        {
            if (e.Control is DockPanel && RootPanels.Contains((DockPanel)e.Control) == false) return;
            foreach (var p in RootPanels.Where(p => p.Parent == form)) p.SendToBack();
            foreach (var c in form.Controls.Cast<Control>().Where(c => c is DevExpress.XtraBars.Ribbon.RibbonControl || c is StatusStrip || c is BarDockControl).ToList()) c.SendToBack();
        }

        public event LayoutAllowEventHandler BeforeLoadLayout;
        public event DockPanelEventHandler ActivePanelChanged;
        public event DockPanelEventHandler ClosingPanel;
    }

    public class DockManagerOptionsLayout : OptionsLayoutBase { }
    public class DockingOptions { public bool ShowCloseButton { get; set; } = true; public bool HideImmediatelyOnAutoHide { get; set; } public bool FloatOnDblClick { get; set; } = true; }
    public class StringCollectionEx : List<string> { public void AddRange(string[] values) => base.AddRange(values); }
    public class AutoHideContainerCollection : List<AutoHideContainer> { public void AddRange(AutoHideContainer[] list) => base.AddRange(list); }

    public class DockPanelCollection : List<DockPanel>
    {
        readonly DockManager manager;
        internal DockPanelCollection(DockManager manager) { this.manager = manager; }
        public new void Add(DockPanel panel) { base.Add(panel); manager.Place(panel); }
        public void AddRange(DockPanel[] panels) { foreach (var p in panels) Add(p); }
        public DockPanel this[string name] => Find(p => p.Name == name);
    }

    /// <summary>A dock panel: a captioned Windows Forms panel docked at one side of its form.</summary>
    public class DockPanel : Panel
    {
        DockingStyle dock = DockingStyle.Left;
        DockVisibility visibility;
        readonly Label caption = new Caption { Dock = System.Windows.Forms.DockStyle.Top, Height = 20, BackColor = SystemColors.ActiveCaption, ForeColor = SystemColors.ActiveCaptionText, TextAlign = ContentAlignment.MiddleLeft };

        /// <summary>The panel's caption; collapsed at a side, it fills the panel and reads from top to bottom.</summary>
        class Caption : Label
        {
            protected override void OnPaint(PaintEventArgs e)
            {
                if (Dock != System.Windows.Forms.DockStyle.Fill) { base.OnPaint(e); return; }
                e.Graphics.Clear(BackColor);
                e.Graphics.TranslateTransform(Width, 0);
                e.Graphics.RotateTransform(90);
                using (var brush = new SolidBrush(ForeColor)) e.Graphics.DrawString(Text, Font, brush, 4, 4);
            }
        }

        public DockPanel()
        {
            Width = 200;
            base.Dock = System.Windows.Forms.DockStyle.Left;
            base.Controls.Add(caption);
            caption.DoubleClick += (s, e) => IsExpanded = !IsExpanded;
        }

        public DockManager Manager { get; internal set; }
        public Guid ID { get; set; }
        public override string Text { get => base.Text; set { base.Text = value; caption.Text = value; } }
        public string TabText { get; set; }
        public string Hint { get; set; }
        public Size OriginalSize { get; set; }
        public Size FloatSize { get; set; }
        public Point FloatLocation { get; set; }
        public bool FloatVertical { get; set; }
        public DockingStyle SavedDock { get; set; }
        public int SavedIndex { get; set; }
        public Guid SavedParent { get; set; }
        public bool SavedTabbed { get; set; }
        public ImageOptions ImageOptions { get; } = new ImageOptions();
        public DockPanelOptions Options { get; } = new DockPanelOptions();
        public CustomHeaderButtonCollection CustomHeaderButtons { get; } = new CustomHeaderButtonCollection();
        public ControlContainer ControlContainer => Controls.OfType<ControlContainer>().FirstOrDefault();

        /// <summary>The caption shows the custom header buttons; a click raises the button's Click and CustomButtonClick.</summary>
        protected override void OnHandleCreated(EventArgs e)
        {
            base.OnHandleCreated(e);
            foreach (var b in CustomHeaderButtons.Where(b => b.Visible))
            {
                var button = new Button { Text = b.Caption, Image = b.Image ?? b.ImageOptions.GetImage(), Dock = System.Windows.Forms.DockStyle.Right, Width = 24, Enabled = b.Enabled, FlatStyle = FlatStyle.Flat };
                button.Click += (s, a) => { b.PerformClick(); RaiseCustomButtonClick(b); };
                caption.Controls.Add(button);
            }
        }
        public bool Tabbed { get; set; }

        /// <summary>The side it docks at (the Windows Forms Dock follows).</summary>
        public new DockingStyle Dock
        {
            get => dock;
            set
            {
                dock = value;
                base.Dock = value == DockingStyle.Top ? System.Windows.Forms.DockStyle.Top : value == DockingStyle.Bottom ? System.Windows.Forms.DockStyle.Bottom
                    : value == DockingStyle.Right ? System.Windows.Forms.DockStyle.Right : value == DockingStyle.Fill ? System.Windows.Forms.DockStyle.Fill
                    : value == DockingStyle.Float ? System.Windows.Forms.DockStyle.None : System.Windows.Forms.DockStyle.Left;
            }
        }

        /// <summary>Hidden panels are not shown; auto-hidden ones show their caption only until expanded.</summary>
        public DockVisibility Visibility
        {
            get => visibility;
            set
            {
                visibility = value;
                Visible = value != DockVisibility.Hidden;
                IsExpanded = value == DockVisibility.Visible;
                VisibilityChanged?.Invoke(this, new VisibilityChangedEventArgs(this, value));
            }
        }

        bool expanded = true;
        Size fullSize;
        internal bool IsExpanded
        {
            get => expanded;
            set
            {
                if (expanded == value) return;
                if (value)
                {
                    var e = new DockPanelCancelEventArgs(this);
                    Expanding?.Invoke(this, e);
                    if (e.Cancel) return;
                }
                expanded = value;
                bool side = dock == DockingStyle.Left || dock == DockingStyle.Right;
                foreach (Control c in Controls) if (c != caption && side) c.Visible = value;
                caption.Dock = value || !side ? System.Windows.Forms.DockStyle.Top : System.Windows.Forms.DockStyle.Fill;
                if (value) { if (fullSize != Size.Empty) Size = fullSize; Expanded?.Invoke(this, new DockPanelEventArgs(this)); }
                else { fullSize = Size; if (!side) Height = caption.Height; else Width = 24; Collapsed?.Invoke(this, new DockPanelEventArgs(this)); }
            }
        }

        public void Show() { Visibility = DockVisibility.Visible; }
        public new void Hide() => Visibility = DockVisibility.Hidden;
        public void HideImmediately() => Hide();
        public void ShowSliding() => IsExpanded = true;
        public void HideSliding() => IsExpanded = false;
        public void Restore() => Visibility = DockVisibility.Visible;
        public void Close() { var e = new DockPanelCancelEventArgs(this); ClosingPanel?.Invoke(this, e); if (!e.Cancel) { Visibility = DockVisibility.Hidden; ClosedPanel?.Invoke(this, new DockPanelEventArgs(this)); } }
        public DockPanel DockTo(DockingStyle style) { Dock = style; return this; }
        public DockPanel AddPanel() => new DockPanel();

        public event DockPanelCancelEventHandler Expanding;
        public event DockPanelEventHandler Expanded;
        public event DockPanelEventHandler Collapsed;
        public event DockPanelCancelEventHandler ClosingPanel;
        public event DockPanelEventHandler ClosedPanel;
        public event VisibilityChangedEventHandler VisibilityChanged;
        public event DevExpress.XtraBars.Docking2010.ButtonEventHandler CustomButtonClick;
        internal void RaiseCustomButtonClick(CustomHeaderButton b) => CustomButtonClick?.Invoke(this, new DevExpress.XtraBars.Docking2010.ButtonEventArgs(b));
    }

    public partial class DockPanelOptions
    {
        public bool ShowCloseButton { get; set; } = true;
        public bool ShowAutoHideButton { get; set; } = true;
        public bool ShowMaximizeButton { get; set; } = true;
        public bool AllowFloating { get; set; } = true;
        public bool AllowDockFill { get; set; } = true;
        public bool FloatOnDblClick { get; set; } = true;
        public bool AllowDockAsTabbedDocument { get; set; }
    }

    /// <summary>The area of a dock panel that holds its controls.</summary>
    public partial class ControlContainer : Panel
    {
        public ControlContainer() { Dock = System.Windows.Forms.DockStyle.Fill; }
        protected override void OnParentChanged(EventArgs e) { base.OnParentChanged(e); if (Parent != null) BringToFront(); }
    }

    /// <summary>The strip where auto-hidden panels wait.</summary>
    public class AutoHideContainer : Panel
    {
        public AutoHideContainer() { Size = Size.Empty; }
        public new System.Windows.Forms.DockStyle Dock { get => base.Dock; set => base.Dock = value; }
    }

    /// <summary>A button in a dock panel's caption; a click raises Click.</summary>
    public class CustomHeaderButton : DevExpress.XtraEditors.ButtonPanel.BaseButton { }

    public class CustomHeaderButtonCollection : List<CustomHeaderButton>
    {
        public void AddRange(CustomHeaderButton[] buttons) => base.AddRange(buttons);
    }

    public class DockPanelEventArgs : EventArgs { public DockPanelEventArgs(DockPanel panel) { Panel = panel; } public DockPanel Panel { get; } }
    public delegate void DockPanelEventHandler(object sender, DockPanelEventArgs e);
    public class DockPanelCancelEventArgs : DockPanelEventArgs { public DockPanelCancelEventArgs(DockPanel panel) : base(panel) { } public bool Cancel { get; set; } }
    public delegate void DockPanelCancelEventHandler(object sender, DockPanelCancelEventArgs e);
    public class VisibilityChangedEventArgs : DockPanelEventArgs { public VisibilityChangedEventArgs(DockPanel panel, DockVisibility v) : base(panel) { Visibility = v; } public DockVisibility Visibility { get; } }
    public delegate void VisibilityChangedEventHandler(object sender, VisibilityChangedEventArgs e);
}

namespace DevExpress.XtraBars.Docking2010
{
    public enum ButtonStyle { PushButton, CheckButton }

    public class ButtonEventArgs : EventArgs { public ButtonEventArgs(DevExpress.XtraEditors.ButtonPanel.BaseButton button) { Button = button; } public DevExpress.XtraEditors.ButtonPanel.BaseButton Button { get; } }
    public delegate void ButtonEventHandler(object sender, ButtonEventArgs e);

    /// <summary>Hosts a form's documents (its MDI children or added controls) in its view.</summary>
    public class DocumentManager : Component
    {
        Views.BaseView view;
        public DocumentManager() { }
        public DocumentManager(IContainer container) { container?.Add(this); }
        public ContainerControl ContainerControl { get; set; }
        public Form MdiParent { get; set; }
        public Control ClientControl { get; set; }
        public BarAndDockingController Controller { get; set; }
        public Views.BaseView View { get => view; set { view = value; if (value != null) value.Manager = this; } }
        public ViewCollection ViewCollection { get; } = new ViewCollection();
        public BarManager MenuManager { get; set; }
        public DevExpress.Utils.DefaultBoolean ShowThumbnailsInTaskBar { get; set; }
        public void BeginInit() { }
        public void EndInit() { }
    }

    public class ViewCollection : List<Views.BaseView>
    {
        public void AddRange(Views.BaseView[] views) => base.AddRange(views);
    }
}

namespace DevExpress.XtraBars.Docking2010.Views
{
    /// <summary>A document manager's view: the documents it shows.</summary>
    public abstract class BaseView : Component
    {
        public DevExpress.XtraBars.Docking2010.DocumentManager Manager { get; internal set; }
        public List<BaseDocument> Documents { get; } = new List<BaseDocument>();
        public BaseDocument ActiveDocument { get; set; }
        public object Tag { get; set; }
        public void BeginUpdate() { }
        public void EndUpdate() { }
        public void SetCustomizationMenu(object menu) { }
        public virtual BaseDocument AddDocument(Control control)
        {
            var d = new BaseDocument { Control = control, Caption = control.Text };
            Documents.Add(d);
            ActiveDocument = d;
            DocumentAdded?.Invoke(this, new DocumentEventArgs(d));
            return d;
        }
        public void RemoveDocument(Control control) { var d = Documents.FirstOrDefault(x => x.Control == control); if (d != null) { Documents.Remove(d); DocumentRemoved?.Invoke(this, new DocumentEventArgs(d)); } }
        public event DocumentEventHandler DocumentAdded;
        public event DocumentEventHandler DocumentRemoved;
        public event DocumentEventHandler DocumentActivated;
        public event DocumentCancelEventHandler DocumentClosing;
        public event DocumentEventHandler DocumentClosed;
    }

    public class BaseDocument
    {
        public Control Control { get; set; }
        public string Caption { get; set; } = "";
        public object Tag { get; set; }
        public Form Form => Control as Form;
    }

    public class DocumentEventArgs : EventArgs { public DocumentEventArgs(BaseDocument d) { Document = d; } public BaseDocument Document { get; } }
    public delegate void DocumentEventHandler(object sender, DocumentEventArgs e);
    public class DocumentCancelEventArgs : DocumentEventArgs { public DocumentCancelEventArgs(BaseDocument d) : base(d) { } public bool Cancel { get; set; } }
    public delegate void DocumentCancelEventHandler(object sender, DocumentCancelEventArgs e);
}

namespace DevExpress.XtraBars.Docking2010.Views.Tabbed
{
    /// <summary>The documents as tabs.</summary>
    public class TabbedView : DevExpress.XtraBars.Docking2010.Views.BaseView
    {
        public TabbedView() { }
        public TabbedView(IContainer container) { container?.Add(this); }
        public DocumentGroupProperties DocumentGroupProperties { get; } = new DocumentGroupProperties();
        public DocumentProperties DocumentProperties { get; } = new DocumentProperties();
    }
    public class DocumentGroupProperties { public DevExpress.Utils.DefaultBoolean ShowTabHeader { get; set; } public bool ShowDocumentSelectorButton { get; set; } }
    public class DocumentProperties { public bool AllowClose { get; set; } = true; public bool AllowFloat { get; set; } = true; public bool AllowPin { get; set; } }
}

namespace DevExpress.XtraBars.Docking2010.Views.NoDocuments
{
    /// <summary>A view that shows one control, no document tabs.</summary>
    public class NoDocumentsView : DevExpress.XtraBars.Docking2010.Views.BaseView
    {
        public NoDocumentsView() { }
        public NoDocumentsView(IContainer container) { container?.Add(this); }
    }
}

namespace DevExpress.XtraBars.Docking2010.ViewInfo { internal class NamespaceMarker { } }
namespace DevExpress.XtraBars.Docking2010.Customization { internal class NamespaceMarker { } }

namespace DevExpress.XtraEditors.ButtonPanel
{
    /// <summary>A button of a panel or window caption: a click raises Click.</summary>
    public partial class BaseButton
    {
        public string Caption { get; set; } = "";
        public Image Image { get; set; }
        public string ToolTip { get; set; }
        public object Tag { get; set; }
        public bool Visible { get; set; } = true;
        public bool Enabled { get; set; } = true;
        public bool Checked { get; set; }
        public ImageOptions ImageOptions { get; } = new ImageCollectionImageOptions();
        public void PerformClick() => Click?.Invoke(this, new DevExpress.XtraBars.Docking2010.ButtonEventArgs(this));
        public event DevExpress.XtraBars.Docking2010.ButtonEventHandler Click;
    }
}
