// Stand-in for DevExpress.XtraBars.Ribbon (DevExpress's ribbon): the ribbon is a Windows Forms tab
// control docked at the top of its form; each page is a tab holding one tool strip with its groups'
// items (separated by group), so each button raises its item's ItemClick. The status bar is a status
// strip, the application menu a context menu.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Utils;

namespace DevExpress.XtraBars.Ribbon
{
    [Flags] public enum RibbonItemStyles { Default = 0, Large = 1, SmallWithText = 2, SmallWithoutText = 4, All = 7 }
    public enum RibbonControlStyle { Default, Office2007, Office2010, Office2013, MacOffice, TabletOffice, OfficeUniversal, Office2019, Office365 }
    public enum RibbonPageGroupItemsLayout { Default, OneRow, TwoRows, ThreeRows }
    public enum RibbonPageGroupState { Auto, Expanded, Collapsed }
    public enum RibbonQuickAccessToolbarLocation { Default, Above, Below, Hidden }
    public enum ShowPageHeadersMode { Default, Show, Hide, ShowOnMultiplePages }
    public enum ShowPageKeyTipsMode { Default, Show, Hide }

    /// <summary>The form that carries a ribbon and a status bar.</summary>
    public class RibbonForm : DevExpress.XtraEditors.XtraForm
    {
        public RibbonControl Ribbon { get; set; }
        public RibbonStatusBar StatusBar { get; set; }
        public bool AllowFormGlass { get; set; }
        public bool AllowMdiBar { get; set; }
    }

    /// <summary>The ribbon: pages as tabs (headers as ShowPageHeadersMode says), each showing its groups' items on a tool strip.</summary>
    public class RibbonControl : Control, ISupportInitialize
    {
        readonly TabControl tabs = new TabControl { Dock = DockStyle.Fill };
        readonly ToolStrip quickAccess = new ToolStrip { Dock = DockStyle.Top, GripStyle = ToolStripGripStyle.Hidden };
        bool built, selecting;
        readonly Size headerSize;

        public RibbonControl()
        {
            headerSize = tabs.ItemSize;
            Toolbar.Ribbon = this;
            Dock = DockStyle.Top;
            Height = 120;
            Controls.Add(tabs);
            Controls.Add(quickAccess);
            Pages.Changed += (s, e) => Rebuild();
            tabs.Selecting += (s, e) =>
            {
                if (selecting) return;
                var page = (e.TabPage?.Tag as RibbonPage);
                var a = new RibbonPageChangingEventArgs(SelectedPage, page);
                SelectedPageChanging?.Invoke(this, a);
                e.Cancel = a.Cancel;
            };
            tabs.Selected += (s, e) => { if (!selecting) SelectedPageChanged?.Invoke(this, EventArgs.Empty); };
            Toolbar.ItemLinks.Changed += (s, e) => { if (built) FillQuickAccess(); };
        }

        public RibbonPageCollection Pages { get; } = new RibbonPageCollection();
        public RibbonPageCategoryCollection PageCategories { get; } = new RibbonPageCategoryCollection();
        public RibbonBarItems Items { get; } = new RibbonBarItems();
        public RibbonQuickAccessToolbar Toolbar { get; } = new RibbonQuickAccessToolbar();
        public BarItemLinkCollection PageHeaderItemLinks { get; } = new BarItemLinkCollection();
        public BarButtonItem ExpandCollapseItem { get; } = new BarButtonItem();
        public BarButtonItem SearchEditItem { get; } = new BarButtonItem();
        public RibbonStatusBar StatusBar { get; set; }
        public IComponent ApplicationButtonDropDownControl { get; set; }
        public string ApplicationButtonText { get; set; } = "";
        public ImageOptions ApplicationButtonImageOptions { get; } = new ImageOptions();
        public DefaultBoolean ShowApplicationButton { get; set; }
        /// <summary>
        /// The stub ignores RibbonStyle: the tab control and tool strips look the same for every
        /// value, while DevExpress draws the ribbon in the chosen style.
        /// </summary>
        public RibbonControlStyle RibbonStyle { get; set; }
        public ShowPageHeadersMode ShowPageHeadersMode { get; set; }
        public RibbonQuickAccessToolbarLocation ToolbarLocation { get; set; }
        public bool ShowToolbarCustomizeItem { get; set; } = true;
        public DefaultBoolean ShowExpandCollapseButton { get; set; }
        public DefaultBoolean ShowDisplayOptionsMenuButton { get; set; }
        public DefaultBoolean ShowSearchItem { get; set; }
        public bool ShowCategoryInCaption { get; set; } = true;
        public DefaultBoolean ShowQatLocationSelector { get; set; }
        public DefaultBoolean ShowItemCaptionsInPageHeader { get; set; }
        public DefaultBoolean ShowItemCaptionsInQAT { get; set; }
        public ShowPageKeyTipsMode ShowPageKeyTips { get; set; }
        public bool ShowMoreCommandsButton { get; set; }
        /// <summary>
        /// Setting Minimized changes nothing on screen in this stub and raises no MinimizedChanged;
        /// in DevExpress it collapses the ribbon to its page headers.
        /// </summary>
        public bool Minimized { get; set; }
        public int MaxItemId { get; set; }
        public object Images { get; set; }
        public object LargeImages { get; set; }
        public bool AllowMinimizeRibbon { get; set; } = true;
        public bool AllowKeyTips { get; set; } = true;
        public bool AllowCustomization { get; set; }
        public bool AutoSizeItems { get; set; }
        public bool AllowTrimPageText { get; set; }
        public DefaultBoolean DrawGroupCaptions { get; set; }
        public DefaultBoolean DrawGroupsBorder { get; set; }
        public RibbonOptionsTouch OptionsTouch { get; } = new RibbonOptionsTouch();
        public RibbonOptionsLayout OptionsLayout { get; } = new RibbonOptionsLayout();
        public int OptionsMenuMinWidth { get; set; }
        public RibbonOptionsExpandCollapseMenu OptionsExpandCollapseMenu { get; } = new RibbonOptionsExpandCollapseMenu();
        public DevExpress.XtraEditors.Repository.RepositoryItemCollection RepositoryItems { get; } = new DevExpress.XtraEditors.Repository.RepositoryItemCollection();
        public BarAndDockingController Controller { get; set; }
        public BarManager Manager { get; } = new BarManager();
        public RibbonControl MergeOwner { get; set; }
        public ToolTipController ToolTipController { get; set; }
        public string ApplicationCaption { get; set; }
        public string ApplicationDocumentCaption { get; set; }

        public RibbonPage SelectedPage
        {
            get => tabs.SelectedTab?.Tag as RibbonPage ?? Pages.FirstOrDefault(p => p.Visible);
            set { var tab = tabs.TabPages.Cast<TabPage>().FirstOrDefault(t => t.Tag == value); if (tab != null) tabs.SelectedTab = tab; }
        }

        /// <summary>All pages of the ribbon: its own and those of its categories.</summary>
        internal IEnumerable<RibbonPage> AllPages => Pages.Concat(PageCategories.Where(c => c.Visible).SelectMany(c => c.Pages));

        protected override void OnHandleCreated(EventArgs e)
        {
            base.OnHandleCreated(e);
            if (!built) { built = true; Rebuild(); FillQuickAccess(); }
        }

        Control host;

        /// <summary>The ribbon docks first on its form: it stays the backmost control as others are added.</summary>
        protected override void OnParentChanged(EventArgs e)
        {
            base.OnParentChanged(e);
            if (FindForm() is RibbonForm f && f.Ribbon == null) f.Ribbon = this;
            if (host != null) host.ControlAdded -= KeepBehind;
            host = Parent;
            if (host != null) { host.ControlAdded += KeepBehind; SendToBack(); }
        }

        void KeepBehind(object sender, ControlEventArgs e) { if (e.Control != this) SendToBack(); }

        /// <summary>Builds one tab for each visible page, keeping the selected page.</summary>
        internal void Rebuild()
        {
            if (!built) return;
            var selected = SelectedPage;
            selecting = true;
            try
            {
                foreach (var c in PageCategories) c.Ribbon = this;
                foreach (var p in Pages.Concat(PageCategories.SelectMany(c => c.Pages))) p.Owner = this;
                var flowHeight = 0;
                var old = tabs.TabPages.Cast<TabPage>().ToList();
                tabs.TabPages.Clear();
                foreach (var t in old) t.Dispose();
                foreach (var page in AllPages.Where(p => p.Visible))
                {
                    var tab = new TabPage(page.Text) { Tag = page };
                    var strip = new ToolStrip { Dock = DockStyle.Fill, GripStyle = ToolStripGripStyle.Hidden, ImageScalingSize = new Size(24, 24), AutoSize = false, LayoutStyle = ToolStripLayoutStyle.Flow };
                    foreach (var group in page.Groups.Where(g => g.Visible))
                    {
                        if (strip.Items.Count > 0) strip.Items.Add(new ToolStripSeparator());
                        // A ribbon draws a group's caption below its items: it labels a lone editor without a caption of its own.
                        if (group.ItemLinks.Count == 1 && group.ItemLinks[0].Item is BarEditItem edit && edit.Caption == "" && group.Text.Trim() != "")
                            strip.Items.Add(new ToolStripLabel(group.Text + ":"));
                        group.ItemLinks.Fill(strip.Items, false);
                    }
                    // Items that do not fit in one row wrap into the rows below, as a ribbon's groups stack their small items.
                    if (strip.Items.Cast<ToolStripItem>().Sum(i => i.GetPreferredSize(Size.Empty).Width + i.Margin.Horizontal) > Width)
                    {
                        strip.LayoutStyle = ToolStripLayoutStyle.Flow;
                        flowHeight = Math.Max(flowHeight, FlowHeight(strip));
                    }
                    tab.Controls.Add(strip);
                    tabs.TabPages.Add(tab);
                }
                if (selected != null) SelectedPage = selected;
                // Page headers show unless hidden, or a lone page's with ShowOnMultiplePages.
                var headers = ShowPageHeadersMode != ShowPageHeadersMode.Hide && (ShowPageHeadersMode != ShowPageHeadersMode.ShowOnMultiplePages || tabs.TabCount > 1);
                if (headers == (tabs.SizeMode == TabSizeMode.Fixed))
                {
                    tabs.SizeMode = headers ? TabSizeMode.Normal : TabSizeMode.Fixed;
                    tabs.ItemSize = headers ? headerSize : new Size(0, 1);
                }
                // The ribbon grows to show every row of its fullest page.
                if (flowHeight > 0) Height = Math.Max(Height, flowHeight + tabs.ItemSize.Height + 10 + (quickAccess.Visible ? quickAccess.Height : 0));
            }
            finally { selecting = false; }
        }

        /// <summary>The height of a wrapped strip's rows at the ribbon's width.</summary>
        int FlowHeight(ToolStrip strip)
        {
            int x = 0, rows = 1, row = 0, height = 0;
            foreach (ToolStripItem item in strip.Items)
            {
                var size = item.GetPreferredSize(Size.Empty) + new Size(item.Margin.Horizontal, item.Margin.Vertical);
                if (x + size.Width > Width - 8 && x > 0) { rows++; height += row; x = 0; row = 0; }
                x += size.Width;
                row = Math.Max(row, size.Height);
            }
            return height + row + rows;
        }

        void FillQuickAccess()
        {
            quickAccess.Items.Clear();
            if (ApplicationButtonDropDownControl is PopupMenu menu)
            {
                var app = new ToolStripDropDownButton(ApplicationButtonText == "" ? "Datei" : ApplicationButtonText);
                app.DropDownItems.Add(new ToolStripMenuItem(""));
                app.DropDownOpening += (s, e) => menu.Fill(app.DropDownItems);
                quickAccess.Items.Add(app);
            }
            Toolbar.ItemLinks.Fill(quickAccess.Items, false);
            PageHeaderItemLinks.Fill(quickAccess.Items, false);
            quickAccess.Visible = quickAccess.Items.Count > 0;
        }

        public void ForceInitialize() { if (!built) { built = true; Rebuild(); FillQuickAccess(); } }
        public void BeginInit() { }
        public void EndInit() => Rebuild();
        /// <summary>
        /// BeginUpdate does nothing in this stub and EndUpdate only rebuilds the tabs, so each
        /// page, group or link change made in between still rebuilds at once; in DevExpress,
        /// BeginUpdate holds back the ribbon's layout updates until the matching EndUpdate.
        /// </summary>
        public void BeginUpdate() { }
        public void EndUpdate() => Rebuild();
        /// <summary>
        /// Merging does nothing in this stub: the other ribbon's pages and items never appear on
        /// this one, and UnMergeRibbon has nothing to undo. In DevExpress, MergeRibbon moves a
        /// child ribbon's pages and links into this ribbon, and UnMergeRibbon takes them back out.
        /// </summary>
        public void MergeRibbon(RibbonControl other) { }
        public void UnMergeRibbon() { }
        /// <summary>
        /// Saving writes no file in this stub, unlike DevExpress, which stores the ribbon's layout
        /// as XML.
        /// </summary>
        public void SaveLayoutToXml(string file) { }
        /// <summary>
        /// Restoring only raises BeforeLoadLayout and then reads nothing from the file, whatever
        /// the handler sets. DevExpress loads the saved layout when the handler allows it.
        /// </summary>
        public void RestoreLayoutFromXml(string file)
        {
            var e = new LayoutAllowEventArgs("");
            BeforeLoadLayout?.Invoke(this, e);
        }
        /// <summary>
        /// The stream forms act like the file forms: saving writes nothing, and restoring raises
        /// BeforeLoadLayout but reads nothing from the stream.
        /// </summary>
        public void SaveLayoutToStream(System.IO.Stream stream) { }
        public void RestoreLayoutFromStream(System.IO.Stream stream) { var e = new LayoutAllowEventArgs(""); BeforeLoadLayout?.Invoke(this, e); }
        public RibbonPage GetPageByName(string name) => AllPages.FirstOrDefault(p => p.Name == name);
        public IEnumerable<RibbonPageGroup> GetGroups() => AllPages.SelectMany(p => p.Groups);
        internal void OnCommandLayoutChanged(CommandLayoutChangedEventArgs e) => CommandLayoutChanged?.Invoke(this, e);

        public event RibbonPageChangingEventHandler SelectedPageChanging;
        public event EventHandler SelectedPageChanged;
        public event LayoutAllowEventHandler BeforeLoadLayout;
        public event CommandLayoutChangedEventHandler CommandLayoutChanged;
        /// <summary>
        /// The stub never raises ItemClick, MinimizedChanged, Merge, UnMerge or
        /// ShowCustomizationMenu. In DevExpress, for instance, the ribbon's ItemClick fires on a
        /// click on any of its items.
        /// </summary>
        public event ItemClickEventHandler ItemClick;
        public event EventHandler MinimizedChanged;
        public event EventHandler Merge;
        public event EventHandler UnMerge;
        public event ShowCustomizationMenuEventHandler ShowCustomizationMenu;
    }

    public class RibbonOptionsTouch { public bool ShowTouchUISelectorInQAT { get; set; } public bool ShowTouchUISelectorVisibilityItemInQATMenu { get; set; } public DefaultBoolean TouchUI { get; set; } }
    public class RibbonOptionsLayout : OptionsLayoutBase { }
    public class RibbonOptionsExpandCollapseMenu { public DefaultBoolean EnableExpandCollapseMenu { get; set; } public DefaultBoolean ShowRibbonLayoutGroup { get; set; } }

    public class ShowCustomizationMenuEventArgs : EventArgs
    {
        public PopupMenu CustomizationMenu { get; } = new PopupMenu();
        public BarItemLink Link { get; set; }
        public bool ShowCustomizationMenu { get; set; } = true;
    }
    public delegate void ShowCustomizationMenuEventHandler(object sender, ShowCustomizationMenuEventArgs e);

    public class RibbonPageChangingEventArgs : CancelEventArgs
    {
        public RibbonPageChangingEventArgs(RibbonPage prevPage, RibbonPage page) { PrevPage = prevPage; Page = page; }
        public RibbonPage PrevPage { get; }
        public RibbonPage Page { get; }
    }
    public delegate void RibbonPageChangingEventHandler(object sender, RibbonPageChangingEventArgs e);

    public enum CommandLayout { Classic, Simplified }
    public class CommandLayoutChangedEventArgs : EventArgs
    {
        public CommandLayoutChangedEventArgs(CommandLayout layout) { CommandLayout = layout; }
        public CommandLayout CommandLayout { get; }
    }
    public delegate void CommandLayoutChangedEventHandler(object sender, CommandLayoutChangedEventArgs e);

    /// <summary>The items a ribbon knows; adding one gives it the ribbon's manager.</summary>
    public class RibbonBarItems : BarItems
    {
        public new void Add(BarItem item) => base.Add(item);
        public BarItem FindById(int id) => Find(i => i.Id == id);
    }

    public class RibbonQuickAccessToolbar
    {
        public RibbonControl Ribbon { get; internal set; }
        public BarItemLinkCollection ItemLinks { get; } = new BarItemLinkCollection();
        public bool ShowCustomizeItem { get; set; } = true;
        public void SaveLayoutToXml(string file) { }
        public void RestoreLayoutFromXml(string file) { }
        public void SaveLayoutToStream(System.IO.Stream s) { }
        public void RestoreLayoutFromStream(System.IO.Stream s) { }
    }

    /// <summary>A ribbon page: a tab of groups.</summary>
    public class RibbonPage : Component
    {
        string text = "";
        bool visible = true;
        public RibbonPage() { Groups = new RibbonPageGroupCollection(this); Groups.Changed += (s, e) => Owner?.Rebuild(); }
        public RibbonPage(string text) : this() { Text = text; }
        internal RibbonControl Owner { get; set; }
        public string Name { get; set; } = "";
        public string Text { get => text; set { text = value ?? ""; Owner?.Rebuild(); } }
        public bool Visible { get => visible; set { visible = value; Owner?.Rebuild(); } }
        public object Tag { get; set; }
        public string KeyTip { get; set; }
        public RibbonPageGroupCollection Groups { get; }
        public RibbonPageAppearance Appearance { get; } = new RibbonPageAppearance();
        public ImageOptions ImageOptions { get; } = new ImageOptions();
        public RibbonControl Ribbon => Owner;
        public RibbonPageCategory Category { get; internal set; }
        public int MergeOrder { get; set; }
        public RibbonPageGroup GetGroupByName(string name) => Groups.FirstOrDefault(g => g.Name == name);
    }

    public class RibbonPageAppearance { public AppearanceObject Page { get; } = new AppearanceObject(); }

    public class RibbonPageCollection : IEnumerable<RibbonPage>
    {
        readonly List<RibbonPage> pages = new List<RibbonPage>();
        internal event EventHandler Changed;
        internal RibbonPageCategory Category;
        void Change() => Changed?.Invoke(this, EventArgs.Empty);
        public int Count => pages.Count;
        public RibbonPage this[int index] => pages[index];
        public RibbonPage this[string text] => pages.FirstOrDefault(p => p.Text == text);
        public void Add(RibbonPage page) { page.Category = Category; pages.Add(page); Change(); }
        public void AddRange(RibbonPage[] list) { foreach (var p in list) { p.Category = Category; pages.Add(p); } Change(); }
        public void Insert(int index, RibbonPage page) { pages.Insert(index, page); Change(); }
        public void Remove(RibbonPage page) { pages.Remove(page); Change(); }
        public void Clear() { pages.Clear(); Change(); }
        public bool Contains(RibbonPage page) => pages.Contains(page);
        public int IndexOf(RibbonPage page) => pages.IndexOf(page);
        public IEnumerator<RibbonPage> GetEnumerator() => pages.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    /// <summary>A group of items on a page.</summary>
    public class RibbonPageGroup : Component
    {
        bool visible = true;
        public RibbonPageGroup() { ItemLinks.Changed += (s, e) => Page?.Owner?.Rebuild(); }
        public RibbonPageGroup(string text) : this() { Text = text; }
        internal RibbonPage Page { get; set; }
        public string Name { get; set; } = "";
        public string Text { get; set; } = "";
        public bool Visible { get => visible; set { visible = value; Page?.Owner?.Rebuild(); } }
        public bool Enabled { get => ItemLinks.Enabled; set => ItemLinks.Enabled = value; }
        public bool AllowTextClipping { get; set; } = true;
        public SuperToolTip SuperTip { get; set; }
        public bool ShowCaptionButton { get; set; } = true;
        public DefaultBoolean CaptionButtonVisible { get; set; }
        public RibbonPageGroupItemsLayout ItemsLayout { get; set; }
        public RibbonPageGroupState State { get; set; }
        public object Tag { get; set; }
        public string KeyTip { get; set; }
        public ImageOptions ImageOptions { get; } = new ImageOptions();
        public Image Glyph { get => ImageOptions.Image; set => ImageOptions.Image = value; }
        public RibbonPageGroupItemLinkCollection ItemLinks { get; } = new RibbonPageGroupItemLinkCollection();
        public event RibbonPageGroupEventHandler CaptionButtonClick;
    }

    public class RibbonPageGroupItemLinkCollection : BarItemLinkCollection { }

    public class RibbonPageGroupEventArgs : EventArgs { public RibbonPageGroupEventArgs(RibbonPageGroup group) { PageGroup = group; } public RibbonPageGroup PageGroup { get; } }
    public delegate void RibbonPageGroupEventHandler(object sender, RibbonPageGroupEventArgs e);

    public class RibbonPageGroupCollection : IEnumerable<RibbonPageGroup>
    {
        readonly List<RibbonPageGroup> groups = new List<RibbonPageGroup>();
        readonly RibbonPage owner;
        internal event EventHandler Changed;
        internal RibbonPageGroupCollection(RibbonPage owner = null) { this.owner = owner; }
        void Change() => Changed?.Invoke(this, EventArgs.Empty);
        public int Count => groups.Count;
        public RibbonPageGroup this[int index] => groups[index];
        public void Add(RibbonPageGroup group) { group.Page = owner; groups.Add(group); Change(); }
        public void AddRange(RibbonPageGroup[] list) { foreach (var g in list) g.Page = owner; groups.AddRange(list); Change(); }
        public void Insert(int index, RibbonPageGroup group) { groups.Insert(index, group); Change(); }
        public void Remove(RibbonPageGroup group) { groups.Remove(group); Change(); }
        public void Clear() { groups.Clear(); Change(); }
        public bool Contains(RibbonPageGroup group) => groups.Contains(group);
        public RibbonPageGroup GetGroupByName(string name) => groups.FirstOrDefault(g => g.Name == name);
        public IEnumerator<RibbonPageGroup> GetEnumerator() => groups.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    /// <summary>A coloured category of pages (its pages show as tabs while it is visible).</summary>
    public class RibbonPageCategory : Component
    {
        public RibbonPageCategory() { Pages.Category = this; }
        public RibbonPageCategory(string text, Color color) : this() { Text = text; Color = color; }
        public RibbonPageCategory(string text, Color color, bool visible) : this(text, color) { Visible = visible; }
        public string Name { get; set; } = "";
        public string Text { get; set; } = "";
        public Color Color { get; set; }
        bool visible = true;
        public bool Visible { get => visible; set { visible = value; Ribbon?.Rebuild(); } }
        public bool AutoStretchPageHeaders { get; set; }
        public RibbonPageCollection Pages { get; } = new RibbonPageCollection();
        public RibbonPageCategoryAppearance Appearance { get; } = new RibbonPageCategoryAppearance();
        public RibbonControl Ribbon { get; internal set; }
    }

    public class RibbonPageCategoryAppearance { public AppearanceObject Header { get; } = new AppearanceObject(); }

    public class RibbonPageCategoryCollection : List<RibbonPageCategory>
    {
        public void AddRange(RibbonPageCategory[] list) => base.AddRange(list);
        public RibbonPageCategory this[string text] => Find(c => c.Text == text);
    }

    /// <summary>The status bar under a ribbon form: a Windows Forms status strip.</summary>
    public class RibbonStatusBar : StatusStrip
    {
        bool built;
        public RibbonStatusBar()
        {
            Dock = DockStyle.Bottom;
            ItemLinks.Changed += (s, e) => { if (built) Fill(); };
        }
        public RibbonControl Ribbon { get; set; }
        public BarItemLinkCollection ItemLinks { get; } = new BarItemLinkCollection();
        /// <summary>
        /// The stub ignores this property: the inherited SizingGrip of StatusStrip alone decides
        /// whether a grip is drawn, while in DevExpress ShowSizeGrip shows or hides the status
        /// bar's grip.
        /// </summary>
        public bool ShowSizeGrip { get; set; } = true;
        protected override void OnHandleCreated(EventArgs e) { base.OnHandleCreated(e); built = true; Fill(); }

        Control host;

        /// <summary>The status bar docks first at the bottom: it stays behind the controls added after it.</summary>
        protected override void OnParentChanged(EventArgs e)
        {
            base.OnParentChanged(e);
            if (host != null) host.ControlAdded -= KeepBehind;
            host = Parent;
            if (host != null) { host.ControlAdded += KeepBehind; SendToBack(); }
        }

        void KeepBehind(object sender, ControlEventArgs e) { if (e.Control != this) SendToBack(); }
        void Fill() { Items.Clear(); ItemLinks.Fill(Items, false); }
    }

    /// <summary>The ribbon's application menu.</summary>
    public class ApplicationMenu : PopupMenu
    {
        public ApplicationMenu() { }
        public ApplicationMenu(IContainer container) : base(container) { }
        public bool ShowRightPane { get; set; }
        public int RightPaneWidth { get; set; }
        public Control RightPaneControlContainer { get; set; }
        public Control BottomPaneControlContainer { get; set; }
    }

    /// <summary>A drop-down gallery of items: a bar item with a menu.</summary>
}

namespace DevExpress.XtraBars.Ribbon.Gallery { internal class NamespaceMarker { } }
namespace DevExpress.XtraBars.Ribbon.ViewInfo { internal class NamespaceMarker { } }
