// Stand-in for DevExpress.XtraLayout (DevExpress's layout control): LayoutControl places its root group's
// items from top to bottom, each control item as a caption beside its control, each group under its
// caption and a tabbed group as Windows Forms tabs; hidden items hide their controls.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraLayout.Utils;

namespace DevExpress.XtraLayout
{
    public enum SizeConstraintsType { Default, SupportHorzAlignment, Custom }
    public enum MoveFocusDirection { AcrossThenDown, DownThenAcross }
    public enum TextAlignModeItem { UseParentOptions, AutoSize, CustomSize }
    public enum LayoutMode { Regular, Flow, Table }

    /// <summary>The control whose children its items place.</summary>
    public class LayoutControl : ContainerControl, ISupportInitialize
    {
        LayoutControlGroup root;
        readonly Dictionary<BaseLayoutItem, Control> labels = new Dictionary<BaseLayoutItem, Control>();
        Control lastTall;

        public LayoutControl()
        {
            Size = new Size(400, 300);
            // Items that don't fit are reached by scrolling.
            AutoScroll = true;
            Root = new LayoutControlGroup { Name = "Root", TextVisible = false, GroupBordersVisible = false };
        }

        public LayoutControlGroup Root { get => root; set { root = value; if (value != null) value.SetOwner(this); PerformLayout(); } }
        public bool AllowCustomization { get; set; } = true;
        public string LayoutVersion { get; set; } = "";
        public LayoutControlOptionsView OptionsView { get; } = new LayoutControlOptionsView();
        public LayoutControlOptionsFocus OptionsFocus { get; } = new LayoutControlOptionsFocus();
        public LayoutControlOptionsItemText OptionsItemText { get; } = new LayoutControlOptionsItemText();
        public LayoutControlOptionsCustomizationForm OptionsCustomizationForm { get; } = new LayoutControlOptionsCustomizationForm();
        public OptionsLayoutBase OptionsSerialization { get; } = new OptionsLayoutBase();
        public List<BaseLayoutItem> HiddenItems { get; } = new List<BaseLayoutItem>();
        public IEnumerable<BaseLayoutItem> Items => root == null ? Enumerable.Empty<BaseLayoutItem>() : root.AllItems();
        public object MenuManager { get; set; }
        public AutoSizeMode AutoSizeMode { get; set; }
        public LayoutAppearanceCollection Appearance { get; } = new LayoutAppearanceCollection();
        public void LayoutChanged() => PerformLayout();
        public LayoutControlItem GetItemByControl(Control control) => Items.OfType<LayoutControlItem>().FirstOrDefault(i => i.Control == control);
        public BaseLayoutItem GetItemByName(string name) => Items.FirstOrDefault(i => i.Name == name);
        public LayoutControlGroup AddGroup(string text) => root.AddGroup(text);
        public LayoutControlItem AddItem(string text, Control control) => root.AddItem(text, control);
        public void BeginUpdate() => SuspendLayout();
        public void EndUpdate() { ResumeLayout(); PerformLayout(); }
        public void BeginInit() { }
        public void EndInit() => PerformLayout();
        public void BestFit() => PerformLayout();
        /// <summary>
        /// Only raises ShowCustomization in this stub; DevExpress opens its customization form.
        /// </summary>
        public void ShowCustomizationForm() => ShowCustomization?.Invoke(this, EventArgs.Empty);
        public void HideCustomizationForm() => HideCustomization?.Invoke(this, EventArgs.Empty);
        /// <summary>
        /// Empty in this stub; DevExpress records the current layout as the one
        /// RestoreDefaultLayout returns to.
        /// </summary>
        public void SetDefaultLayout() { }
        public void RestoreDefaultLayout() => PerformLayout();
        /// <summary>
        /// Empty in this stub, so nothing is written; DevExpress saves the layout as XML.
        /// </summary>
        public void SaveLayoutToXml(string file) { }
        /// <summary>
        /// Empty in this stub, so nothing is written; DevExpress saves the layout to the stream.
        /// </summary>
        public void SaveLayoutToStream(System.IO.Stream stream) { }
        /// <summary>
        /// The file is never read in this stub: only BeforeLoadLayout and, when allowed,
        /// LayoutUpgrade are raised, unlike DevExpress, which loads the saved layout.
        /// </summary>
        public void RestoreLayoutFromXml(string file) => RestoreLayout();
        public void RestoreLayoutFromStream(System.IO.Stream stream) => RestoreLayout();
        void RestoreLayout()
        {
            var e = new LayoutAllowEventArgs(LayoutVersion);
            BeforeLoadLayout?.Invoke(this, e);
            if (e.Allow) LayoutUpgrade?.Invoke(this, new LayoutUpgradeEventArgs(LayoutVersion));
        }

        internal void ItemChanged() { if (IsHandleCreated) PerformLayout(); }

        /// <summary>Places the root group's items: captions at the left, controls beside them.</summary>
        protected override void OnLayout(LayoutEventArgs levent)
        {
            // Unlike DevExpress, which positions items by their designed locations and sizes, this
            // stub stacks items top to bottom and uses Location and Size only for a group whose
            // items share one designed row.
            base.OnLayout(levent);
            if (root == null) return;
            var used = new HashSet<Control>();
            lastTall = null;
            // Mono counts the scroll bar in the client area: the items keep beside it.
            int width = ClientSize.Width - 8 - (VerticalScroll.Visible ? SystemInformation.VerticalScrollBarWidth : 0);
            // The captions stand as wide as the widest shown one (up to half the width), so that none is cut.
            captionWidth = Math.Min(width / 2, root.AllItems().OfType<LayoutControlItem>().Where(i => i.Control != null && i.TextVisible && i.Text != ""
                && i.Visibility != LayoutVisibility.Never && i.Visibility != LayoutVisibility.OnlyInCustomization)
                .Select(i => TextRenderer.MeasureText(i.Text, Font).Width + 4).DefaultIfEmpty(0).Max());
            int bottom = Place(root, new Rectangle(Padding.Left + 4, Padding.Top + 4 + AutoScrollPosition.Y, Math.Max(50, width), 0), used);
            // The last tall control (a grid, list or memo) takes the height that is left.
            if (lastTall != null && AutoScrollPosition.Y == 0 && bottom < ClientSize.Height && lastTall.Bottom >= bottom - 12) lastTall.Height += ClientSize.Height - bottom;
            foreach (var pair in labels.Where(p => !used.Contains(p.Value)).ToList()) { pair.Value.Visible = false; }
        }


        int captionWidth;

        int Place(LayoutControlGroup group, Rectangle area, HashSet<Control> used)
        {
            int y = area.Top;
            if (group != root && group.TextVisible && group.Text != "" && group.Visibility != LayoutVisibility.Never)
            {
                var caption = Label(group, group.Text, true);
                caption.SetBounds(area.Left, y, area.Width, 20);
                used.Add(caption);
                y += 22;
            }
            int indent = group != root && group.GroupBordersVisible ? 8 : 0;
            // Controls that all stand in one row of the designer (the same top, each at its own left) stand side by
            // side, each as wide as its designed share of the row, its caption above it.
            var shown = group.Items.Where(i => i.Visibility != LayoutVisibility.Never && i.Visibility != LayoutVisibility.OnlyInCustomization).ToList();
            if (shown.OfType<LayoutControlItem>().Count(i => i.Control != null) > 1 && shown.All(i => i.Location.Y == shown[0].Location.Y)
                && shown.Select(i => i.Location.X).Distinct().Count() == shown.Count)
                return PlaceRow(shown, new Rectangle(area.Left + indent, y, area.Width - indent, 0), used);
            foreach (var item in group.Items)
            {
                bool visible = item.Visibility != LayoutVisibility.Never && item.Visibility != LayoutVisibility.OnlyInCustomization;
                if (item is LayoutControlGroup sub)
                {
                    if (!visible) { Hide(sub); continue; }
                    y = Place(sub, new Rectangle(area.Left + indent, y, area.Width - indent, 0), used);
                }
                else if (item is TabbedControlGroup tabs)
                {
                    if (!visible) { foreach (var p in tabs.TabPages) Hide(p); continue; }
                    int x = area.Left + indent;
                    foreach (var p in tabs.TabPages)
                    {
                        // Headers that don't fit beside the others start a new row.
                        if (x > area.Left + indent && x + 100 > area.Right) { x = area.Left + indent; y += 22; }
                        var header = Label(p, p.Text, true);
                        header.SetBounds(x, y, 100, 20);
                        used.Add(header);
                        x += 104;
                    }
                    y += 22;
                    var page = tabs.SelectedTabPage ?? tabs.TabPages.FirstOrDefault();
                    foreach (var p in tabs.TabPages) if (p != page) Hide(p);
                    if (page != null) y = Place(page, new Rectangle(area.Left + indent, y, area.Width - indent, 0), used);
                }
                else if (item is LayoutControlItem ci)
                {
                    var control = ci.Control;
                    if (control == null) continue;
                    if (!visible) { control.Visible = false; continue; }
                    control.Visible = true;
                    if (control.Parent != this) Controls.Add(control);
                    int h = Math.Max(ci.MinSize.Height, control.Height < 20 ? 20 : Math.Min(control.Height, ci.MaxSize.Height > 0 ? ci.MaxSize.Height : int.MaxValue));
                    int labelWidth = ci.TextVisible && ci.Text != "" ? Math.Max(Math.Max(ci.TextSize.Width, 100), captionWidth) : 0;
                    if (labelWidth > 0)
                    {
                        var label = Label(ci, ci.Text, false);
                        label.SetBounds(area.Left + indent, y + 3, labelWidth, 17);
                        used.Add(label);
                    }
                    control.SetBounds(area.Left + indent + labelWidth + (labelWidth > 0 ? 4 : 0), y, Math.Max(20, area.Width - indent - labelWidth - 4), h);
                    if (h > 40) lastTall = control;
                    y += h + 4;
                }
                else if (item is SimpleLabelItem li && visible)
                {
                    var label = Label(li, li.Text, false);
                    label.SetBounds(area.Left + indent, y, area.Width - indent, 17);
                    used.Add(label);
                    y += 20;
                }
                else if (item is SimpleSeparator && visible) y += 4;
                else if (item is EmptySpaceItem && visible) y += 4;
            }
            return y + 4;
        }

        int PlaceRow(List<BaseLayoutItem> items, Rectangle area, HashSet<Control> used)
        {
            double scale = (double)area.Width / Math.Max(1, items.Sum(i => i.Size.Width));
            int x = area.Left, bottom = area.Top;
            foreach (var item in items.OrderBy(i => i.Location.X))
            {
                int width = (int)(item.Size.Width * scale), top = area.Top;
                if (item is LayoutControlItem ci && ci.Control != null)
                {
                    var control = ci.Control;
                    control.Visible = true;
                    if (control.Parent != this) Controls.Add(control);
                    if (ci.TextVisible && ci.Text != "")
                    {
                        var label = Label(ci, ci.Text, false);
                        label.SetBounds(x, top, width, 17);
                        used.Add(label);
                        top += 20;
                    }
                    control.SetBounds(x, top, Math.Max(20, width - 4), Math.Max(20, control.Height));
                    bottom = Math.Max(bottom, control.Bottom);
                }
                x += width;
            }
            return bottom + 4;
        }

        static void Hide(LayoutControlGroup group)
        {
            foreach (var i in group.AllItems().OfType<LayoutControlItem>()) if (i.Control != null) i.Control.Visible = false;
        }

        Control Label(BaseLayoutItem item, string text, bool bold)
        {
            if (!labels.TryGetValue(item, out var label))
            {
                // Captions become Label child controls in this stub; DevExpress paints item
                // captions itself.
                label = new Label { AutoEllipsis = true, Font = bold ? new Font(Font, FontStyle.Bold) : Font };
                labels[item] = label;
                // A tab page's header selects the page when clicked.
                if (item is LayoutControlGroup page && page.TabOwner != null) { label.Cursor = Cursors.Hand; label.Click += (s, e) => page.TabOwner.SelectedTabPage = page; }
                Controls.Add(label);
            }
            label.Text = text;
            label.Visible = true;
            return label;
        }

        public event LayoutAllowEventHandler BeforeLoadLayout;
        public event LayoutUpgradeEventHandler LayoutUpgrade;
        public event EventHandler ShowCustomization;
        public event EventHandler HideCustomization;
        public event EventHandler Changed;
        public event EventHandler ItemAdded;
    }

    public class LayoutControlOptionsView
    {
        public bool UseDefaultDragAndDropRendering { get; set; } = true;
        public bool AlwaysScrollActiveControlIntoView { get; set; } = true;
        public bool HighlightFocusedItem { get; set; }
        public bool ShareLookAndFeelWithChildren { get; set; } = true;
        public bool UseParentAutoScaleFactor { get; set; }
        public bool DrawItemBorders { get; set; }
        public bool AllowItemSkinning { get; set; } = true;
    }
    public class LayoutControlOptionsFocus { public bool EnableAutoTabOrder { get; set; } = true; public MoveFocusDirection MoveFocusDirection { get; set; } public bool AllowFocusGroups { get; set; } = true; }
    public class LayoutAppearanceCollection { public AppearanceObject Control { get; } = new AppearanceObject(); public AppearanceObject ControlFocused { get; } = new AppearanceObject(); public AppearanceObject DisabledLayoutItem { get; } = new AppearanceObject(); }
    public partial class LayoutControlOptionsItemText { public int TextToControlDistance { get; set; } = 5; }
    public class LayoutControlOptionsCustomizationForm
    {
        public Rectangle DesignTimeCustomizationFormPositionAndSize { get; set; }
        public bool ShowPropertyGrid { get; set; }
        public string DefaultSaveDirectory { get; set; } = "";
        public string DefaultRestoreDirectory { get; set; } = "";
        public bool ShowLoadButton { get; set; } = true;
        public bool ShowSaveButton { get; set; } = true;
    }


    /// <summary>An item of a layout: text, size and visibility.</summary>
    public abstract partial class BaseLayoutItem : Component, ISupportInitialize
    {
        void ISupportInitialize.BeginInit() { }
        void ISupportInitialize.EndInit() { }
        string text = "";
        LayoutVisibility visibility;
        internal LayoutControl Owner;
        public string Name { get; set; } = "";
        public virtual string Text { get => text; set { text = value ?? ""; Owner?.ItemChanged(); } }
        public bool TextVisible { get; set; } = true;
        public string CustomizationFormText { get; set; } = "";
        public Locations TextLocation { get; set; }
        public Size TextSize { get; set; }
        public Size Size { get; set; }
        public Size MinSize { get; set; }
        public Size MaxSize { get; set; }
        public Point Location { get; set; }
        public int Width { get => Size.Width; set => Size = new Size(value, Size.Height); }
        public int Height { get => Size.Height; set => Size = new Size(Size.Width, value); }
        public SizeConstraintsType SizeConstraintsType { get; set; }
        public DevExpress.XtraLayout.Utils.Padding Padding { get; set; }
        public DevExpress.XtraLayout.Utils.Padding Spacing { get; set; }
        public object Tag { get; set; }
        public bool AllowHotTrack { get; set; } = true;
        public bool AllowHide { get; set; } = true;
        public bool Expanded { get; set; } = true;
        public int Id { get; set; }
        public AppearanceObject AppearanceItemCaption { get; } = new AppearanceObject();
        public AppearanceObject AppearanceGroup { get; } = new AppearanceObject();
        public ImageOptions ImageOptions { get; } = new ImageOptions();
        public SuperToolTip SuperTip { get; set; }
        public BaseLayoutItemOptionsToolTip OptionsToolTip { get; } = new BaseLayoutItemOptionsToolTip();
        public LayoutControlGroup Parent { get; internal set; }
        public bool IsHidden => Visibility == LayoutVisibility.Never;
        public LayoutVisibility Visibility { get => visibility; set { visibility = value; Owner?.ItemChanged(); } }
        public bool Visible => Visibility == LayoutVisibility.Always;
        public void RestoreFromCustomization() => Visibility = LayoutVisibility.Always;
        /// <summary>
        /// baseItem and type are ignored in this stub; the item is only made visible again where it
        /// already stands.
        /// </summary>
        public void RestoreFromCustomization(BaseLayoutItem baseItem, InsertType type) { Visibility = LayoutVisibility.Always; }
        /// <summary>
        /// Only sets Visibility to Never in this stub; unlike DevExpress, the item is not added to
        /// HiddenItems.
        /// </summary>
        public void HideToCustomization() => Visibility = LayoutVisibility.Never;
        /// <summary>
        /// Empty in this stub, so the item stays where it is; DevExpress moves it beside baseItem.
        /// </summary>
        public virtual void Move(BaseLayoutItem baseItem, InsertType type) { }
        internal virtual void SetOwner(LayoutControl owner) => Owner = owner;
    }


    public class BaseLayoutItemOptionsToolTip { public string ToolTip { get; set; } }

    /// <summary>An item that places one control under its caption's text.</summary>
    public partial class LayoutControlItem : BaseLayoutItem
    {
        Control control;
        public LayoutControlItem() { }
        public LayoutControlItem(LayoutControl layout, Control control) { Control = control; layout?.Root.AddItem(this); }
        public Control Control
        {
            get => control;
            set { control = value; if (control != null && Owner != null && control.Parent != Owner) Owner.Controls.Add(control); Owner?.ItemChanged(); }
        }
        public bool ContentVisible { get; set; } = true;
        public TextAlignModeItem TextAlignMode { get; set; }
        public int TextToControlDistance { get; set; }
        public bool ShowInCustomizationForm { get; set; } = true;
        public void Update() => Owner?.ItemChanged();
        public event EventHandler DoubleClick;
        internal override void SetOwner(LayoutControl owner) { base.SetOwner(owner); if (control != null && owner != null && control.Parent == null) owner.Controls.Add(control); }
    }

    public class EmptySpaceItem : BaseLayoutItem { }
    public class SimpleSeparator : BaseLayoutItem { }
    public partial class SimpleLabelItem : BaseLayoutItem { public bool AllowHtmlStringInCaption { get; set; } }
    public class SplitterItem : BaseLayoutItem { public bool IsVertical { get; set; } }

    /// <summary>A group of items, shown under its caption.</summary>
    public partial class LayoutControlGroup : BaseLayoutItem
    {
        public LayoutControlGroup() { Items = new LayoutGroupItemCollection(this); }
        internal TabbedControlGroup TabOwner;
        public LayoutGroupItemCollection Items { get; }
        public bool GroupBordersVisible { get; set; } = true;
        public DevExpress.Utils.DefaultBoolean EnableIndentsWithoutBorders { get; set; }
        public bool AllowDrawBackground { get; set; } = true;
        /// <summary>
        /// Kept only in this stub: Place never reads LayoutMode or the table definitions.
        /// </summary>
        public LayoutMode LayoutMode { get; set; }
        public bool ExpandButtonVisible { get; set; }
        public OptionsTableLayoutGroup OptionsTableLayoutGroup { get; } = new OptionsTableLayoutGroup();
        public LayoutControlOptionsItemText OptionsItemText { get; } = new LayoutControlOptionsItemText();
        public int Count => Items.Count;
        public BaseLayoutItem AddItem(BaseLayoutItem item) { Items.Add(item); return item; }
        /// <summary>
        /// baseItem and type are ignored in this stub and the item is appended at the end, unlike
        /// DevExpress, which inserts it beside baseItem.
        /// </summary>
        public BaseLayoutItem AddItem(BaseLayoutItem item, BaseLayoutItem baseItem, InsertType type) { Items.Add(item); return item; }
        public LayoutControlItem AddItem(string text, Control control) { var i = new LayoutControlItem { Text = text, Control = control, Name = control?.Name ?? "" }; AddItem(i); return i; }
        public LayoutControlItem AddItem(string text) { var i = new LayoutControlItem { Text = text }; AddItem(i); return i; }
        public LayoutControlItem AddItem() => AddItem("");
        public LayoutControlGroup AddGroup(string text) { var g = new LayoutControlGroup { Text = text }; AddItem(g); return g; }
        public LayoutControlGroup AddGroup() => AddGroup("");
        public TabbedControlGroup AddTabbedGroup() { var t = new TabbedControlGroup(); AddItem(t); return t; }
        public void Remove(BaseLayoutItem item) => Items.Remove(item);
        public void Clear() => Items.Clear();
        public void BeginUpdate() { }
        public void EndUpdate() => Owner?.ItemChanged();

        internal IEnumerable<BaseLayoutItem> AllItems()
        {
            foreach (var i in Items)
            {
                yield return i;
                if (i is LayoutControlGroup g) foreach (var c in g.AllItems()) yield return c;
                if (i is TabbedControlGroup t) foreach (var p in t.TabPages) { yield return p; foreach (var c in p.AllItems()) yield return c; }
            }
        }

        internal override void SetOwner(LayoutControl owner)
        {
            base.SetOwner(owner);
            foreach (var i in Items) i.SetOwner(owner);
        }
    }

    public class OptionsTableLayoutGroup
    {
        public List<ColumnDefinition> ColumnDefinitions { get; } = new List<ColumnDefinition>();
        public List<RowDefinition> RowDefinitions { get; } = new List<RowDefinition>();
    }
    public class ColumnDefinition { public double Width { get; set; } public SizeType SizeType { get; set; } }
    public class RowDefinition { public double Height { get; set; } public SizeType SizeType { get; set; } }

    public class LayoutGroupItemCollection : IEnumerable<BaseLayoutItem>
    {
        readonly List<BaseLayoutItem> items = new List<BaseLayoutItem>();
        readonly LayoutControlGroup owner;
        internal LayoutGroupItemCollection(LayoutControlGroup owner) { this.owner = owner; }
        public int Count => items.Count;
        public BaseLayoutItem this[int index] => items[index];
        public void Add(BaseLayoutItem item) { items.Add(item); item.Parent = owner; if (owner.Owner != null) item.SetOwner(owner.Owner); owner.Owner?.ItemChanged(); }
        public void AddRange(BaseLayoutItem[] list) { foreach (var i in list) Add(i); }
        public void Remove(BaseLayoutItem item) { items.Remove(item); owner.Owner?.ItemChanged(); }
        public void Clear() { items.Clear(); owner.Owner?.ItemChanged(); }
        public bool Contains(BaseLayoutItem item) => items.Contains(item);
        public int IndexOf(BaseLayoutItem item) => items.IndexOf(item);
        public BaseLayoutItem FindByName(string name) => owner.AllItems().FirstOrDefault(i => i.Name == name);
        public IEnumerator<BaseLayoutItem> GetEnumerator() => items.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    /// <summary>Groups shown as tabs: only the selected page's items are placed.</summary>
    public class TabbedControlGroup : BaseLayoutItem
    {
        LayoutControlGroup selected;
        public TabbedControlGroup() { TabPages = new TabbedGroupPages(this); }
        public TabbedGroupPages TabPages { get; }
        public LayoutControlGroup SelectedTabPage { get => selected; set { var old = selected; selected = value; Owner?.ItemChanged(); SelectedPageChanged?.Invoke(this, new LayoutTabPageChangedEventArgs(old, value)); } }
        public int SelectedTabPageIndex { get => selected == null ? -1 : TabPages.IndexOf(selected); set => SelectedTabPage = value >= 0 && value < TabPages.Count ? TabPages[value] : null; }
        public LayoutControlGroup AddTabPage(string text) { var g = new LayoutControlGroup { Text = text }; TabPages.Add(g); return g; }
        public LayoutControlGroup AddTabPage(LayoutControlGroup group) { TabPages.Add(group); return group; }
        public DevExpress.Utils.DefaultBoolean ShowTabHeader { get; set; }
        internal override void SetOwner(LayoutControl owner) { base.SetOwner(owner); foreach (var p in TabPages) p.SetOwner(owner); }
        public event LayoutTabPageChangedEventHandler SelectedPageChanged;
    }

    public class TabbedGroupPages : List<LayoutControlGroup>
    {
        readonly TabbedControlGroup owner;
        internal TabbedGroupPages(TabbedControlGroup owner) { this.owner = owner; }
        public new void Add(LayoutControlGroup page) { page.TabOwner = owner; base.Add(page); if (owner.Owner != null) page.SetOwner(owner.Owner); owner.Owner?.ItemChanged(); }
        public void AddRange(LayoutControlGroup[] pages) { foreach (var p in pages) Add(p); }
    }

    public class LayoutTabPageChangedEventArgs : EventArgs
    {
        public LayoutTabPageChangedEventArgs(LayoutControlGroup prevPage, LayoutControlGroup page) { PrevPage = prevPage; Page = page; }
        public LayoutControlGroup PrevPage { get; }
        public LayoutControlGroup Page { get; }
    }
    public delegate void LayoutTabPageChangedEventHandler(object sender, LayoutTabPageChangedEventArgs e);
}

namespace DevExpress.XtraLayout.Utils
{
    public enum LayoutVisibility { Always, Never, OnlyInCustomization, OnlyInRuntime }
    public enum InsertType { Left, Right, Top, Bottom }

    /// <summary>The padding of a layout item.</summary>
    public struct Padding
    {
        public Padding(int all) : this(all, all, all, all) { }
        public Padding(int left, int right, int top, int bottom) { Left = left; Right = right; Top = top; Bottom = bottom; }
        public int Left { get; set; }
        public int Right { get; set; }
        public int Top { get; set; }
        public int Bottom { get; set; }
        public int All { set { Left = Right = Top = Bottom = value; } }
    }
}

namespace DevExpress.XtraLayout.Customization { internal class NamespaceMarker { } }
namespace DevExpress.XtraLayout.Helpers { internal class NamespaceMarker { } }
