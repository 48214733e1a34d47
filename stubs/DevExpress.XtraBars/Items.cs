// Stand-in for DevExpress.XtraBars (DevExpress's bars, menus and ribbon): bar items are components that
// the ribbon, status bar and menus show as Windows Forms tool strip items; a click on one raises the
// item's ItemClick (and PerformClick does the same).
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraBars
{
    public enum BarItemVisibility { Always, Never, OnlyInCustomizing, OnlyInRuntime }
    public enum BarButtonStyle { Default, DropDown, Check, CheckDropDown }
    public enum BarItemPaintStyle { Standard, Caption, CaptionInMenu, CaptionGlyph }
    public enum BarItemLinkAlignment { Default, Left, Right }
    public enum BarDockStyle { None, Left, Top, Right, Bottom, Standalone }
    public enum BarItemBorderStyle { None, Single, Lowered, Raised }

    /// <summary>A command of a bar, ribbon or menu: caption, image, and the ItemClick event.</summary>
    public partial class BarItem : Component
    {
        string caption = "";
        bool enabled = true;
        BarItemVisibility visibility;
        internal readonly List<ToolStripItem> Views = new List<ToolStripItem>();

        public BarItem() { }
        public string Name { get; set; } = "";
        public int Id { get; set; }
        public object Tag { get; set; }
        public string Hint { get; set; }
        public string Description { get; set; }
        public SuperToolTip SuperTip { get; set; }
        public BarManager Manager { get; set; }
        public BarItemImageOptions ImageOptions { get; } = new BarItemImageOptions();
        public Image Glyph { get => ImageOptions.Image; set => ImageOptions.Image = value; }
        public Image LargeGlyph { get => ImageOptions.LargeImage; set => ImageOptions.LargeImage = value; }
        public int ImageIndex { get => ImageOptions.ImageIndex; set => ImageOptions.ImageIndex = value; }
        public int LargeImageIndex { get => ImageOptions.LargeImageIndex; set => ImageOptions.LargeImageIndex = value; }
        public DevExpress.XtraBars.Ribbon.RibbonItemStyles RibbonStyle { get; set; }
        public BarItemPaintStyle PaintStyle { get; set; }
        /// <summary>
        /// The shortcut is only kept in this stub, and no key press runs the item. In DevExpress,
        /// pressing an item's ItemShortcut on its form raises ItemClick.
        /// </summary>
        public BarShortcut ItemShortcut { get; set; }
        /// <summary>
        /// These appearances are only kept: UpdateView takes no colour or font from them.
        /// DevExpress paints an item with its Normal, Hovered, Pressed or Disabled appearance.
        /// </summary>
        public BarItemAppearances ItemAppearance { get; } = new BarItemAppearances();
        public BarItemAppearances ItemInMenuAppearance { get; } = new BarItemAppearances();
        public BarItemBorderStyle Border { get; set; }
        public BarItemLinkAlignment Alignment { get; set; }
        /// <summary>
        /// The caption goes into the tool strip item as it stands, so with AllowHtmlText set its
        /// tags show as text. DevExpress renders the supported HTML tags.
        /// </summary>
        public bool AllowHtmlText { get; set; }
        public bool CausesValidation { get; set; }
        public int MergeOrder { get; set; }
        public bool IsLinkInMenu => false;
        public IList<BarItemLink> Links => links;
        internal readonly List<BarItemLink> links = new List<BarItemLink>();

        public virtual string Caption { get => caption; set { caption = value ?? ""; Update(); } }
        public bool Enabled { get => enabled; set { enabled = value; Update(); } }
        public BarItemVisibility Visibility { get => visibility; set { visibility = value; Update(); } }

        /// <summary>Brings the tool strip items that show this item up to date.</summary>
        protected internal virtual void Update()
        {
            foreach (var v in Views) UpdateView(v);
        }

        /// <summary>Enabled, and no group that shows it disabled.</summary>
        protected bool EnabledInGroups => Enabled && links.All(l => l.Owner?.Enabled != false);

        protected internal virtual void UpdateView(ToolStripItem view)
        {
            view.Text = Caption;
            view.Enabled = EnabledInGroups;
            // Only Never hides the item here, so an OnlyInCustomizing item shows at run time.
            // DevExpress shows such an item only while the bars are being customized.
            SetAvailable(view, Visibility != BarItemVisibility.Never);
            view.ToolTipText = SuperTip?.ToString() ?? Hint;
        }

        /// <summary>Shows or hides the tool strip item; its strip is laid out again, so a shown item takes its place.</summary>
        protected static void SetAvailable(ToolStripItem view, bool available)
        {
            if (view.Available == available) return;
            view.Available = available;
            view.Owner?.PerformLayout();
            view.Owner?.Invalidate();
        }

        /// <summary>The tool strip item that shows this item; its click raises ItemClick.</summary>
        protected internal virtual ToolStripItem CreateView(BarItemLink link, bool inMenu)
        {
            var b = inMenu ? (ToolStripItem)new ToolStripMenuItem() : new ToolStripButton();
            b.Image = ImageOptions.GetImage(inMenu ? 16 : 32);
            // The view takes no account of PaintStyle: a bar button always shows its image above
            // its caption. In DevExpress, a Standard item in a bar shows only its image when it
            // has one.
            b.TextImageRelation = TextImageRelation.ImageAboveText;
            if (inMenu) b.TextImageRelation = TextImageRelation.ImageBeforeText;
            b.Click += (s, e) => OnClick(link);
            b.Tag = this;
            Attach(b);
            return b;
        }

        protected void Attach(ToolStripItem view)
        {
            Views.Add(view);
            view.Disposed += (s, e) => Views.Remove(view);
            UpdateView(view);
        }

        /// <summary>Raises ItemClick as a click on the item would.</summary>
        public void PerformClick() => OnClick(links.FirstOrDefault());
        public void PerformClick(BarItemLink link) => OnClick(link);

        protected internal virtual void OnClick(BarItemLink link)
        {
            if (!Enabled || link?.Owner?.Enabled == false) return;
            var e = new ItemClickEventArgs(this, link);
            ItemClick?.Invoke(this, e);
            Manager?.RaiseItemClick(e);
        }

        public event ItemClickEventHandler ItemClick;
        /// <summary>
        /// ItemDoubleClick and ItemPress are never raised in this stub. DevExpress raises them on a
        /// double click and on a press of the item.
        /// </summary>
        public event ItemClickEventHandler ItemDoubleClick;
        public event ItemClickEventHandler ItemPress;

        public void ResetSuperTip() => SuperTip = null;
        public void Reset() { }
        public void Refresh() => Update();
        public void BeginUpdate() { }
        public void EndUpdate() => Update();
    }

    public class BarItemImageOptions : ImageOptions { }

    public class BarItemAppearances
    {
        public AppearanceObject Normal { get; } = new AppearanceObject();
        public AppearanceObject Hovered { get; } = new AppearanceObject();
        public AppearanceObject Pressed { get; } = new AppearanceObject();
        public AppearanceObject Disabled { get; } = new AppearanceObject();
    }

    /// <summary>A shortcut of a bar item: Windows Forms keys.</summary>
    public class BarShortcut
    {
        public BarShortcut() { }
        public BarShortcut(Keys key) { Key = key; }
        public BarShortcut(Keys key1, Keys key2) { Key = key1; SecondKey = key2; }
        public Keys Key { get; }
        public Keys SecondKey { get; }
        public static BarShortcut Empty { get; } = new BarShortcut();
    }

    /// <summary>A button; with ButtonStyle Check it stays down after a click, with DropDown it opens its DropDownControl.</summary>
    public class BarButtonItem : BarItem
    {
        bool down;
        public BarButtonItem() { }
        public BarButtonItem(BarManager manager, string caption) { Manager = manager; Caption = caption; manager?.Items.Add(this); }
        public BarButtonItem(BarManager manager, string caption, int imageIndex) : this(manager, caption) { ImageIndex = imageIndex; }
        public BarButtonStyle ButtonStyle { get; set; }
        public IComponent DropDownControl { get; set; }
        public bool ActAsDropDown { get; set; }
        /// <summary>
        /// AllowAllUp and GroupIndex are only kept, so a Check button flips its own Down alone. In
        /// DevExpress, check buttons that share a non-zero GroupIndex act as a radio group.
        /// </summary>
        public bool AllowAllUp { get; set; }
        public bool DropDownEnabled { get; set; } = true;
        public int GroupIndex { get; set; }
        public SuperToolTip DropDownSuperTip { get; set; }
        public bool RememberLastCommand { get; set; }
        public bool Down
        {
            get => down;
            set { if (down == value) return; down = value; Update(); DownChanged?.Invoke(this, new ItemClickEventArgs(this, null)); }
        }

        protected internal override void UpdateView(ToolStripItem view)
        {
            base.UpdateView(view);
            if (view is ToolStripButton b) b.Checked = down;
            if (view is ToolStripMenuItem m) m.Checked = down;
        }

        protected internal override ToolStripItem CreateView(BarItemLink link, bool inMenu)
        {
            // A DropDownControl that is not a PopupMenu gets a plain button here and is never
            // shown. DevExpress opens any drop-down control from the button's arrow.
            if (ButtonStyle == BarButtonStyle.DropDown && DropDownControl is PopupMenu menu && !inMenu)
            {
                var split = new SplitButton { Image = ImageOptions.GetImage(32), TextImageRelation = TextImageRelation.ImageAboveText, Tag = this };
                split.ButtonClick += (s, e) => { if (ActAsDropDown) split.ShowDropDown(); else OnClick(link); };
                split.DropDownOpening += (s, e) => menu.Fill(split.DropDown.Items);
                split.DropDownItems.Add(new ToolStripMenuItem(""));
                Attach(split);
                return split;
            }
            return base.CreateView(link, inMenu);
        }

        protected internal override void OnClick(BarItemLink link)
        {
            if (ButtonStyle == BarButtonStyle.Check || ButtonStyle == BarButtonStyle.CheckDropDown) Down = !Down;
            base.OnClick(link);
            Click?.Invoke(this, EventArgs.Empty);
        }

        public event ItemClickEventHandler DownChanged;
        public event EventHandler Click;
        public event EventHandler DoubleClick;

        /// <summary>
        /// A split button whose arrow opens the drop-down in every row of a flowing strip: Mono gives the arrow's
        /// bounds the first row's height, so a press on the arrow of a lower row reached neither part.
        /// </summary>
        class SplitButton : ToolStripSplitButton
        {
            protected override void OnMouseDown(MouseEventArgs e)
            {
                if (e.X < ButtonBounds.Right) base.OnMouseDown(e);
                else if (DropDown.Visible) HideDropDown();
                else ShowDropDown();
            }
        }
    }


    /// <summary>A check button: a click flips Checked and raises CheckedChanged.</summary>
    public partial class BarCheckItem : BarItem
    {
        bool isChecked;
        public BarCheckItem() { }
        public BarCheckItem(BarManager manager, bool check) { Manager = manager; isChecked = check; }
        public int GroupIndex { get; set; }
        public BarCheckStyles CheckStyle { get; set; }
        public bool Checked
        {
            get => isChecked;
            set { if (isChecked == value) return; isChecked = value; Update(); CheckedChanged?.Invoke(this, new ItemClickEventArgs(this, null)); }
        }
        public bool BindableChecked { get => Checked; set => Checked = value; }

        protected internal override void UpdateView(ToolStripItem view)
        {
            base.UpdateView(view);
            if (view is ToolStripButton b) b.Checked = isChecked;
            if (view is ToolStripMenuItem m) m.Checked = isChecked;
        }

        protected internal override void OnClick(BarItemLink link)
        {
            if (!Enabled) return;
            Checked = !Checked;
            base.OnClick(link);
        }

        public event ItemClickEventHandler CheckedChanged;
    }

    public enum BarCheckStyles { Standard, Radio }


    /// <summary>Text on a bar or status bar.</summary>
    public class BarStaticItem : BarItem
    {
        /// <summary>
        /// AutoSize, Width and TextAlignment are only kept, and the label sizes to its text. In
        /// DevExpress, Spring stretches a status-bar item and Width can fix its size.
        /// </summary>
        public BarStaticItemSize AutoSize { get; set; }
        public int Width { get; set; }
        public StringAlignment TextAlignment { get; set; }
        protected internal override ToolStripItem CreateView(BarItemLink link, bool inMenu)
        {
            var label = new ToolStripLabel { Tag = this };
            Attach(label);
            return label;
        }
    }

    public enum BarStaticItemSize { None, Content, Spring }


    /// <summary>A menu of items in a bar.</summary>
    public class BarSubItem : BarItem
    {
        public BarSubItem() { }
        public BarSubItem(BarManager manager, string caption) { Manager = manager; Caption = caption; }
        public BarItemLinkCollection ItemLinks { get; } = new BarItemLinkCollection();
        public LinkPersistInfoCollection LinksPersistInfo { get; } = new LinkPersistInfoCollection();
        public BarItemLink AddItem(BarItem item) => ItemLinks.Add(item);
        public void AddItems(BarItem[] items) { foreach (var i in items) AddItem(i); }
        public BarMenuAppearance MenuAppearance { get; } = new BarMenuAppearance();
        public event EventHandler Popup;
        public event EventHandler GetItemData;

        protected internal override ToolStripItem CreateView(BarItemLink link, bool inMenu)
        {
            ToolStripDropDownItem d = inMenu ? (ToolStripDropDownItem)new ToolStripMenuItem() : new ToolStripDropDownButton();
            d.Image = ImageOptions.GetImage(inMenu ? 16 : 32);
            d.Tag = this;
            d.DropDownItems.Add(new ToolStripMenuItem(""));
            d.DropDownOpening += (s, e) =>
            {
                GetItemData?.Invoke(this, EventArgs.Empty);
                Popup?.Invoke(this, EventArgs.Empty);
                d.DropDownItems.Clear();
                ItemLinks.Fill(d.DropDownItems, true);
            };
            Attach(d);
            return d;
        }
    }

    public class BarMenuAppearance { public AppearanceObject Menu { get; } = new AppearanceObject(); }

    /// <summary>An editor in a bar: its Edit (a repository item) shows EditValue; a change raises EditValueChanged.</summary>
    public class BarEditItem : BarItem
    {
        object editValue;
        public BarEditItem() { }
        public BarEditItem(BarManager manager, RepositoryItem edit) { Manager = manager; Edit = edit; }
        public RepositoryItem Edit { get; set; }
        public int EditWidth { get; set; } = 100;
        public int EditHeight { get; set; }
        public bool AutoSizeInLayoutControl { get; set; }
        public bool CanOpenEdit { get; set; } = true;
        public BarItemCaptionAlignment CaptionAlignment { get; set; }
        public object EditValue
        {
            get => editValue;
            set
            {
                if (Equals(editValue, value)) return;
                editValue = value;
                foreach (var v in Views.OfType<ToolStripControlHost>()) if (EditorOf(v) is DevExpress.XtraEditors.BaseEdit e) Show(e);
                EditValueChanged?.Invoke(this, EventArgs.Empty);
            }
        }

        protected internal override ToolStripItem CreateView(BarItemLink link, bool inMenu)
        {
            DevExpress.XtraEditors.BaseEdit editor;
            try { editor = Edit?.CreateEditor() ?? new DevExpress.XtraEditors.TextEdit(); } catch { editor = new DevExpress.XtraEditors.TextEdit(); }
            editor.Width = EditWidth;
            Show(editor);
            editor.EditValueChanged += (s, e) => EditValue = editor.EditValue;
            // ShowingEditor fires when the editor gets focus, and a Cancel set by a handler does
            // not stop the editing. In DevExpress, Cancel keeps the editor from opening.
            // HiddenEditor and ShownEditor are never raised here.
            editor.Enter += (s, e) => ShowingEditor?.Invoke(this, new ItemCancelEventArgs(this, link));
            // The caption stands left of the editor, as a ribbon shows it.
            Control shown = editor;
            int captionWidth = 0;
            if (Caption.Length > 0)
            {
                var label = new Label { Text = Caption, AutoSize = true, Anchor = AnchorStyles.Left, Margin = new Padding(0, 0, 3, 0) };
                captionWidth = TextRenderer.MeasureText(Caption, label.Font).Width + 6;
                shown = new FlowLayoutPanel { WrapContents = false, Margin = Padding.Empty, Padding = Padding.Empty };
                shown.Controls.Add(label);
                editor.Margin = Padding.Empty;
                shown.Controls.Add(editor);
            }
            // Wide enough for the caption and the editor at its EditWidth.
            var host = new ToolStripControlHost(shown) { Tag = this, AutoSize = false, Width = captionWidth + EditWidth + 4, Height = 24 };
            Attach(host);
            return host;
        }

        /// <summary>
        /// The item's value shown in its editor: the editor raises no EditValueChanged for it (its repository item's
        /// handlers hear only the user's edits, as an in-place editor's do).
        /// </summary>
        void Show(DevExpress.XtraEditors.BaseEdit editor)
        {
            if (Equals(editor.EditValue, editValue)) return;
            editor.Properties.LockEvents();
            try { editor.EditValue = editValue; } finally { editor.Properties.UnLockEvents(); }
        }

        static Control EditorOf(ToolStripControlHost view) => view.Control as DevExpress.XtraEditors.BaseEdit ?? view.Control.Controls.OfType<DevExpress.XtraEditors.BaseEdit>().FirstOrDefault();

        protected internal override void UpdateView(ToolStripItem view)
        {
            view.Enabled = EnabledInGroups;
            SetAvailable(view, Visibility != BarItemVisibility.Never);
            if (view is ToolStripControlHost host && host.Control.Controls.OfType<Label>().FirstOrDefault() is Label label) label.Text = Caption;
        }

        public event EventHandler EditValueChanged;
        public event ItemCancelEventHandler ShowingEditor;
        public event ItemClickEventHandler HiddenEditor;
        public event ItemClickEventHandler ShownEditor;
    }

    public enum BarItemCaptionAlignment { Default, Left, Top, Right, Bottom }

    /// <summary>A list of items, e.g. a skin or MDI list, shown as its own items.</summary>
    public class BarListItem : BarItem
    {
        /// <summary>
        /// The strings are not shown as items, and ListItemClick is never raised. The item keeps
        /// BarItem's single button. DevExpress shows each string as its own item and raises
        /// ListItemClick with that item's index.
        /// </summary>
        public System.Collections.Specialized.StringCollection Strings { get; } = new System.Collections.Specialized.StringCollection();
        public int ItemIndex { get; set; } = -1;
        public bool ShowChecks { get; set; }
        public event ListItemClickEventHandler ListItemClick;
    }

    public class ListItemClickEventArgs : EventArgs { public ListItemClickEventArgs(int index) { Index = index; } public int Index { get; } }
    public delegate void ListItemClickEventHandler(object sender, ListItemClickEventArgs e);


    /// <summary>An item placed in a bar, menu or ribbon group.</summary>
    public class BarItemLink
    {
        public BarItemLink(BarItem item) { Item = item; item.links.Add(this); }
        public BarItem Item { get; }
        public bool BeginGroup { get; set; }
        public string Caption { get => Item.Caption; set => Item.Caption = value; }
        /// <summary>
        /// Visible is read only when links are filled into tool strip items. On a bar, a later
        /// change shows nowhere until the bar's links change. DevExpress shows or hides the link at
        /// once.
        /// </summary>
        public bool Visible { get; set; } = true;
        public BarItemPaintStyle UserPaintStyle { get; set; }
        public int ImageIndex { get; set; } = -1;
        public string KeyTip { get; set; }
        public object Data { get; set; }
        public BarItemLink Focus() => this;
        internal BarItemLinkCollection Owner { get; set; }
    }

    public class BarButtonItemLink : BarItemLink { public BarButtonItemLink(BarButtonItem item) : base(item) { } }

    /// <summary>The links of a bar, menu or ribbon group; the Windows Forms items are built from it.</summary>
    public class BarItemLinkCollection : IEnumerable<BarItemLink>
    {
        readonly List<BarItemLink> links = new List<BarItemLink>();
        bool enabled = true;
        /// <summary>False while the group that holds these links is disabled: its items take no clicks.</summary>
        internal bool Enabled { get => enabled; set { enabled = value; foreach (var l in links) { l.Owner = this; l.Item.Update(); } } }
        public event EventHandler Changed;
        void Change() => Changed?.Invoke(this, EventArgs.Empty);
        public int Count => links.Count;
        public BarItemLink this[int index] => links[index];
        public BarItemLink Add(BarItem item) { var l = new BarItemLink(item); links.Add(l); Change(); return l; }
        public BarItemLink Add(BarItem item, bool beginGroup) { var l = Add(item); l.BeginGroup = beginGroup; return l; }
        public BarItemLink Add(BarItem item, string keyTip) { var l = Add(item); l.KeyTip = keyTip; return l; }
        public BarItemLink Add(BarItem item, bool beginGroup, string keyTip, string dropDownKeyTip, bool visible) { var l = Add(item, beginGroup); l.KeyTip = keyTip; l.Visible = visible; return l; }
        public void AddRange(BarItem[] items) { foreach (var i in items) links.Add(new BarItemLink(i)); Change(); }
        public BarItemLink Insert(int index, BarItem item) { var l = new BarItemLink(item); links.Insert(index, l); Change(); return l; }
        public void Remove(BarItemLink link) { links.Remove(link); link.Item.links.Remove(link); Change(); }
        public void Remove(BarItem item) { foreach (var l in links.Where(l => l.Item == item).ToList()) Remove(l); }
        public void Clear() { foreach (var l in links) l.Item.links.Remove(l); links.Clear(); Change(); }
        public bool Contains(BarItem item) => links.Any(l => l.Item == item);
        public IEnumerator<BarItemLink> GetEnumerator() => links.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();

        /// <summary>Adds a Windows Forms item for each visible link.</summary>
        internal void Fill(ToolStripItemCollection target, bool inMenu)
        {
            foreach (var l in links.Where(l => l.Visible))
            {
                l.Owner = this;
                if (l.BeginGroup && target.Count > 0) target.Add(new ToolStripSeparator());
                var view = l.Item.CreateView(l, inMenu);
                if (!inMenu && l.Item.Alignment == BarItemLinkAlignment.Right) view.Alignment = ToolStripItemAlignment.Right;
                target.Add(view);
            }
        }
    }

    /// <summary>The designer's list of links with their group flags.</summary>
    public class LinkPersistInfo
    {
        public LinkPersistInfo(BarItem item) { Item = item; }
        public LinkPersistInfo(BarItem item, bool beginGroup) : this(item) { BeginGroup = beginGroup; }
        /// <summary>
        /// The userDefines argument is ignored, and the link keeps only the item and its group
        /// flag. In DevExpress, these flags say which of the link's own settings override the
        /// item's.
        /// </summary>
        public LinkPersistInfo(BarLinkUserDefines userDefines, BarItem item, bool beginGroup) : this(item, beginGroup) { }
        public BarItem Item { get; }
        public bool BeginGroup { get; }
    }

    [Flags] public enum BarLinkUserDefines { None = 0, PaintStyle = 1, Caption = 2, Width = 4 }

    public class LinkPersistInfoCollection : List<LinkPersistInfo>
    {
        public void AddRange(LinkPersistInfo[] infos) => base.AddRange(infos);
    }

    public class ItemClickEventArgs : EventArgs
    {
        public ItemClickEventArgs(BarItem item, BarItemLink link) { Item = item; Link = link; }
        public BarItem Item { get; }
        public BarItemLink Link { get; }
    }
    public delegate void ItemClickEventHandler(object sender, ItemClickEventArgs e);

    public class ItemCancelEventArgs : CancelEventArgs
    {
        public ItemCancelEventArgs(BarItem item, BarItemLink link) { Item = item; Link = link; }
        public BarItem Item { get; }
        public BarItemLink Link { get; }
    }
    public delegate void ItemCancelEventHandler(object sender, ItemCancelEventArgs e);

    /// <summary>The shared items and bars of a form.</summary>
    public class BarManager : Component, ISupportInitialize
    {
        Control form;
        public BarManager() { }
        public BarManager(IContainer container) { container?.Add(this); }
        public BarItems Items { get; } = new BarItems();
        public Bars Bars { get; } = new Bars();
        public Control Form { get => form; set { form = value; foreach (var b in Bars) b.Place(this); } }
        public int MaxItemId { get; set; }
        public object Images { get; set; }
        public object LargeImages { get; set; }
        public Bar MainMenu { get; set; }
        public Bar StatusBar { get; set; }
        public BarAndDockingController Controller { get; set; }
        public bool AllowCustomization { get; set; } = true;
        public bool AllowQuickCustomization { get; set; } = true;
        public bool AllowShowToolbarsPopup { get; set; } = true;
        public bool AllowMoveBarOnToolbar { get; set; } = true;
        public Font DockWindowTabFont { get; set; }
        public bool ShowCloseButton { get; set; }
        public bool ShowShortcutInScreenTips { get; set; } = true;
        public DevExpress.XtraBars.Docking.DockManager DockManager { get; set; }
        public BarManagerOptionsLayout OptionsLayout { get; } = new BarManagerOptionsLayout();
        public List<BarDockControl> DockControls { get; } = new List<BarDockControl>();
        public DevExpress.XtraEditors.Repository.RepositoryItemCollection RepositoryItems { get; } = new DevExpress.XtraEditors.Repository.RepositoryItemCollection();
        public event ItemClickEventHandler ItemClick;
        internal void RaiseItemClick(ItemClickEventArgs e) => ItemClick?.Invoke(this, e);
        public void BeginInit() { }
        public void EndInit() { foreach (var b in Bars) b.Place(this); }
        public void ForceInitialize() => EndInit();
        public void BeginUpdate() { }
        public void EndUpdate() { }
        /// <summary>
        /// Saving and restoring the layout do nothing in this stub, and no file is written or read.
        /// DevExpress writes the bars' layout to the XML file and restores it from there.
        /// </summary>
        public void SaveLayoutToXml(string file) { }
        public void RestoreLayoutFromXml(string file) { }

        /// <summary>A right click on the control shows the menu.</summary>
        public void SetPopupContextMenu(Control control, PopupMenu menu)
        {
            if (control == null) return;
            control.MouseUp += (s, e) => { if (e.Button == MouseButtons.Right && menu != null) { menu.Manager = this; menu.ShowPopup(control.PointToScreen(e.Location)); } };
        }
    }

    public class BarManagerOptionsLayout : OptionsLayoutBase { public bool AllowAddNewItems { get; set; } = true; }

    public class BarItems : List<BarItem>
    {
        public void AddRange(BarItem[] items) => base.AddRange(items);
        public BarItem this[string name] => Find(i => i.Name == name);
    }

    public class Bars : List<Bar>
    {
        public void AddRange(Bar[] bars) => base.AddRange(bars);
        public Bar this[string name] => Find(b => b.BarName == name);
    }

    /// <summary>A tool bar: a Windows Forms tool strip docked on the manager's form.</summary>
    public class Bar
    {
        ToolStrip strip;
        public Bar() { }
        public Bar(BarManager manager) { Manager = manager; }
        public Bar(BarManager manager, string name) : this(manager) { BarName = name; Text = name; }
        public BarManager Manager { get; set; }
        public string BarName { get; set; } = "";
        public string Text { get; set; } = "";
        public BarDockStyle DockStyle { get; set; } = BarDockStyle.Top;
        public int DockCol { get; set; }
        public int DockRow { get; set; }
        /// <summary>
        /// Visible is read only when the bar is placed, so setting it later leaves the strip as it
        /// was. DevExpress shows or hides the bar at once.
        /// </summary>
        public bool Visible { get; set; } = true;
        public BarItemLinkCollection ItemLinks { get; } = new BarItemLinkCollection();
        public LinkPersistInfoCollection LinksPersistInfo { get; } = new LinkPersistInfoCollection();
        public BarOptions OptionsBar { get; } = new BarOptions();
        public StandaloneBarDockControl StandaloneBarDockControl { get; set; }
        public BarItemLink AddItem(BarItem item) => ItemLinks.Add(item);
        public void AddItems(BarItem[] items) { foreach (var i in items) AddItem(i); }

        internal void Place(BarManager manager)
        {
            Manager = manager;
            var host = (Control)StandaloneBarDockControl ?? manager.Form;
            if (host == null || strip != null) return;
            foreach (var info in LinksPersistInfo) ItemLinks.Add(info.Item, info.BeginGroup);
            // Only Bottom gets its own place. Bars with any other DockStyle dock at the top of
            // their host, and DockCol and DockRow play no part. DevExpress docks a bar on the side
            // its DockStyle names.
            strip = DockStyle == BarDockStyle.Bottom ? new StatusStrip() : new ToolStrip();
            strip.Dock = DockStyle == BarDockStyle.Bottom ? System.Windows.Forms.DockStyle.Bottom : System.Windows.Forms.DockStyle.Top;
            strip.Visible = Visible;
            ItemLinks.Fill(strip.Items, false);
            ItemLinks.Changed += (s, e) => { strip.Items.Clear(); ItemLinks.Fill(strip.Items, false); };
            host.Controls.Add(strip);
        }
    }

    public class BarOptions
    {
        public bool MultiLine { get; set; }
        public bool UseWholeRow { get; set; }
        public bool DrawDragBorder { get; set; } = true;
        public bool AllowQuickCustomization { get; set; } = true;
        public bool DrawSizeGrip { get; set; }
    }

    /// <summary>The space a bar docks into on a form (the tool strips dock themselves here).</summary>
    public class BarDockControl : Control
    {
        public BarManager Manager { get; set; }
        public BarDockControl() { Size = Size.Empty; }
    }

    public class StandaloneBarDockControl : BarDockControl
    {
        public StandaloneBarDockControl() { Height = 28; }
    }

    /// <summary>A context menu of bar items: ShowPopup raises BeforePopup and shows the items' links.</summary>
    public class PopupMenu : Component, ISupportInitialize
    {
        ContextMenuStrip menu;
        public PopupMenu() { }
        public PopupMenu(IContainer container) { container?.Add(this); }
        public PopupMenu(BarManager manager) { Manager = manager; }
        public string Name { get; set; } = "";
        public BarManager Manager { get; set; }
        public DevExpress.XtraBars.Ribbon.RibbonControl Ribbon { get; set; }
        public BarItemLinkCollection ItemLinks { get; } = new BarItemLinkCollection();
        public LinkPersistInfoCollection LinksPersistInfo { get; } = new LinkPersistInfoCollection();
        public BarMenuAppearance MenuAppearance { get; } = new BarMenuAppearance();
        public bool Visible => menu != null && menu.Visible;
        public int MinWidth { get; set; }
        public object Tag { get; set; }
        /// <summary>
        /// ShowCaption, MenuCaption and MinWidth are only kept, so the menu shows no caption. In
        /// DevExpress, ShowCaption puts MenuCaption above the items.
        /// </summary>
        public bool ShowCaption { get; set; }
        public string MenuCaption { get; set; }
        public BarItemLink AddItem(BarItem item) => ItemLinks.Add(item);
        public void AddItems(BarItem[] items) { foreach (var i in items) AddItem(i); }
        public void ClearLinks() => ItemLinks.Clear();
        public void BeginInit() { }
        public void EndInit() { }

        /// <summary>The links the designer keeps in LinksPersistInfo join the menu's links.</summary>
        void TakePersistedLinks()
        {
            foreach (var info in LinksPersistInfo) ItemLinks.Add(info.Item, info.BeginGroup);
            LinksPersistInfo.Clear();
        }

        /// <summary>Fills Windows Forms menu items with this menu's links, after BeforePopup.</summary>
        internal void Fill(ToolStripItemCollection target)
        {
            var e = new CancelEventArgs();
            // A Cancel set in BeforePopup does not stop this drop-down from filling and opening.
            // ShowPopup below, like DevExpress, returns when a handler sets Cancel.
            BeforePopup?.Invoke(this, e);
            TakePersistedLinks();
            target.Clear();
            ItemLinks.Fill(target, true);
            Popup?.Invoke(this, EventArgs.Empty);
        }

        public void ShowPopup(Point point)
        {
            var e = new CancelEventArgs();
            BeforePopup?.Invoke(this, e);
            if (e.Cancel) return;
            TakePersistedLinks();
            menu = new ContextMenuStrip();
            ItemLinks.Fill(menu.Items, true);
            menu.Closed += (s, a) => CloseUp?.Invoke(this, EventArgs.Empty);
            Popup?.Invoke(this, EventArgs.Empty);
            menu.Show(point);
        }

        public void ShowPopup(BarManager manager, Point point) { Manager = manager; ShowPopup(point); }
        public void HidePopup() => menu?.Close();

        public event CancelEventHandler BeforePopup;
        public event EventHandler Popup;
        public event EventHandler CloseUp;
    }

    /// <summary>Colours and paint styles shared by bars and dock panels.</summary>
    public partial class BarAndDockingController : Component, ISupportInitialize
    {
        void ISupportInitialize.BeginInit() { }
        void ISupportInitialize.EndInit() { }
        public BarAndDockingController() { }
        public BarAndDockingController(IContainer container) { container?.Add(this); }
        public static BarAndDockingController Default { get; } = new BarAndDockingController();
        public BarPaintStyleCollection PaintStyles { get; } = new BarPaintStyleCollection();
        public BarAndDockingControllerPropertiesBar PropertiesBar { get; } = new BarAndDockingControllerPropertiesBar();
        public string PaintStyleName { get; set; } = "Skin";
    }

    /// <summary>The paint styles by name; a style asked for by a new name is made then.</summary>
    public class BarPaintStyleCollection : List<DevExpress.XtraBars.Styles.BarManagerPaintStyle>
    {
        public DevExpress.XtraBars.Styles.BarManagerPaintStyle this[string name]
        {
            get
            {
                var style = Find(s => s.Name == name);
                if (style == null) Add(style = new DevExpress.XtraBars.Styles.BarManagerPaintStyle(name));
                return style;
            }
        }
    }

    public class BarAndDockingControllerPropertiesBar { public bool AllowLinkLighting { get; set; } = true; public Size DefaultGlyphSize { get; set; } = new Size(16, 16); public Size DefaultLargeGlyphSize { get; set; } = new Size(32, 32); }
}
