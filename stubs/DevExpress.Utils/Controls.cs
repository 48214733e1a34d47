// Stand-in for DevExpress.Utils (DevExpress's shared WinForms helpers), the parts the screens use:
// menus, image collections, SVG images, tooltips, look and feel, and the enums their designers set.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Windows.Forms;

namespace DevExpress.Utils
{
    public enum HorzAlignment { Default, Near, Center, Far }
    public enum VertAlignment { Default, Top, Center, Bottom }
    public enum FormatType { None, Numeric, DateTime, Custom }
    public enum WordWrap { Default, Wrap, NoWrap }
    public enum Locations { Default, Top, Bottom, Left, Right }
    public enum ToolTipAnchor { Default, Object, Cursor }
    public enum EditorShowMode { Default, MouseDown, MouseUp, Click, MouseDownFocused }

    /// <summary>How a value is shown: a format string of the given kind, either the value's own ("P0") or a composite one ("{0:hh\:mm}").</summary>
    public class FormatInfo
    {
        public FormatType FormatType { get; set; }
        public string FormatString { get; set; } = "";
        public string GetDisplayText(object value) =>
            value == null ? "" : FormatType != FormatType.None && value is IFormattable f && FormatString != "" ? (FormatString.Contains("{0") ? string.Format(FormatString, value) : f.ToString(FormatString, null)) : value.ToString();
    }

    public partial class TextOptions
    {
        public HorzAlignment HAlignment { get; set; }
        public VertAlignment VAlignment { get; set; }
        public WordWrap WordWrap { get; set; }
    }

    public partial class AppearanceObject
    {
        public Color BackColor2 { get; set; }
        public Color BorderColor { get; set; }
        public System.Drawing.Drawing2D.LinearGradientMode GradientMode { get; set; }
        public TextOptions TextOptions { get; } = new TextOptions();
    }

    public partial class AppearanceOptions
    {
        public bool UseBorderColor { get; set; }
        public bool UseTextOptions { get; set; }
    }

    public partial class OptionsLayoutBase
    {
        /// <summary>Back to what is saved by default: the layout version is cleared.</summary>
        public virtual void Reset() => LayoutVersion = "";
    }

    /// <summary>An appearance that the designer keeps with a control.</summary>
    public class SerializableAppearanceObject : AppearanceObject { }

    /// <summary>A shortcut of a menu or bar item: Windows Forms keys.</summary>
    public class KeyShortcut
    {
        public KeyShortcut() : this(Keys.None) { }
        public KeyShortcut(Keys key) { Key = key; }
        public Keys Key { get; }
        public static KeyShortcut Empty { get; } = new KeyShortcut();
    }

    /// <summary>Images by index, as an image list holds them.</summary>
    public class ImageCollection : Component, ISupportInitialize
    {
        void ISupportInitialize.BeginInit() { }
        void ISupportInitialize.EndInit() { }
        public ImageCollection() { }
        public ImageCollection(IContainer container) { container?.Add(this); }
        public ImageList.ImageCollection Images => list.Images;
        public Size ImageSize { get => list.ImageSize; set => list.ImageSize = value; }
        /// <summary>The designer's images; where the art is missing, as many blank images as it names.</summary>
        public ImageCollectionStreamer ImageStream
        {
            get => imageStream;
            set { imageStream = value; while (list.Images.Count < (value?.BlankImages ?? 0)) list.Images.Add(new Bitmap(ImageSize.Width, ImageSize.Height)); }
        }
        ImageCollectionStreamer imageStream;
        public ImageList ImageList => list;
        readonly ImageList list = new ImageList { ColorDepth = ColorDepth.Depth32Bit };
        public void AddImage(Image image) => list.Images.Add(image);
        public void AddImage(Image image, string name) => list.Images.Add(name, image);
        public void SetKeyName(int index, string name) => list.Images.SetKeyName(index, name);
        public void Clear() => list.Images.Clear();
        public static implicit operator ImageList(ImageCollection c) => c?.list;
    }

    /// <summary>The designer's stream of a collection's images (none survive here).</summary>
    public partial class ImageCollectionStreamer
    {
        public ImageCollectionStreamer(IComponent owner) { }
    }

    /// <summary>SVG images by index; each keeps its SVG text and a plain bitmap for display.</summary>
    public class SvgImageCollection : Component, IEnumerable<Svg.SvgImage>, ISupportInitialize
    {
        void ISupportInitialize.BeginInit() { }
        void ISupportInitialize.EndInit() { }
        readonly List<Svg.SvgImage> images = new List<Svg.SvgImage>();
        readonly Dictionary<string, Svg.SvgImage> byName = new Dictionary<string, Svg.SvgImage>();
        public SvgImageCollection() { }
        public SvgImageCollection(IContainer container) { container?.Add(this); }
        public Size ImageSize { get; set; } = new Size(16, 16);
        public int Count => images.Count;
        public Svg.SvgImage this[int index] => index >= 0 && index < images.Count ? images[index] : null;
        public Svg.SvgImage this[string name] => name != null && byName.TryGetValue(name, out var i) ? i : null;
        public void Add(string name, Svg.SvgImage image) { images.Add(image); if (name != null) byName[name] = image; }
        public void Add(Svg.SvgImage image) => images.Add(image);
        /// <summary>Adds an image by its URI in the image gallery (none of the gallery is here: a plain image).</summary>
        public void Add(string name, string imageUri) => Add(name, new Svg.SvgImage());
        public Image GetImage(int index) => this[index]?.Render(ImageSize);
        public IEnumerator<Svg.SvgImage> GetEnumerator() => images.GetEnumerator();
        System.Collections.IEnumerator System.Collections.IEnumerable.GetEnumerator() => GetEnumerator();
    }

    /// <summary>A tooltip of a title and lines of text.</summary>
    public class SuperToolTip
    {
        public ToolTipItemCollection Items { get; } = new ToolTipItemCollection();
        public override string ToString() => string.Join(Environment.NewLine, Items.ConvertAll(i => i.Text));
        public void Setup(SuperToolTipSetupArgs args)
        {
            Items.Clear();
            if (!string.IsNullOrEmpty(args.Title.Text)) Items.Add(args.Title);
            if (!string.IsNullOrEmpty(args.Contents.Text)) Items.Add(args.Contents);
        }
    }

    public class BaseToolTipItem { public string Text { get; set; } = ""; public int LeftIndent { get; set; } }

    public class ToolTipItemCollection : List<BaseToolTipItem>
    {
        public ToolTipItem Add(string text) { var i = new ToolTipItem { Text = text }; Add(i); return i; }
        public ToolTipTitleItem AddTitle(string text) { var i = new ToolTipTitleItem { Text = text }; Add(i); return i; }
        public void AddSeparator() => Add(new ToolTipSeparatorItem());
    }
    public class ToolTipItem : BaseToolTipItem { }
    public class ToolTipTitleItem : ToolTipItem { }
    public class ToolTipSeparatorItem : BaseToolTipItem { }

    public class SuperToolTipSetupArgs
    {
        public ToolTipTitleItem Title { get; } = new ToolTipTitleItem();
        public ToolTipItem Contents { get; } = new ToolTipItem();
        public ToolTipTitleItem Footer { get; } = new ToolTipTitleItem();
        public bool ShowFooterSeparator { get; set; }
    }

    /// <summary>Shows tooltips for controls: a Windows Forms tooltip.</summary>
    public class ToolTipController : Component
    {
        readonly ToolTip tip = new ToolTip();
        public ToolTipController() { }
        public ToolTipController(IContainer container) { container?.Add(this); }
        public static ToolTipController DefaultController { get; } = new ToolTipController();
        public bool AllowHtmlText { get; set; }
        public int InitialDelay { get => tip.InitialDelay; set => tip.InitialDelay = value; }
        public int AutoPopDelay { get => tip.AutoPopDelay; set => tip.AutoPopDelay = value; }
        public void SetToolTip(Control control, string text) => tip.SetToolTip(control, text);
        public void SetSuperTip(Control control, SuperToolTip superTip) => tip.SetToolTip(control, superTip?.ToString());
        public void HideHint() => tip.Hide(Form.ActiveForm ?? new Form());
    }

    /// <summary>Layout events: whether a saved layout may be loaded.</summary>
    public class LayoutAllowEventArgs : EventArgs
    {
        public LayoutAllowEventArgs(string previousVersion) { PreviousVersion = previousVersion; }
        public string PreviousVersion { get; }
        public bool Allow { get; set; } = true;
    }

    public delegate void LayoutAllowEventHandler(object sender, LayoutAllowEventArgs e);

    /// <summary>A saved layout of an older version was loaded.</summary>
    public class LayoutUpgradeEventArgs : EventArgs
    {
        public LayoutUpgradeEventArgs(string previousVersion) { PreviousVersion = previousVersion; }
        public string PreviousVersion { get; }
    }

    public delegate void LayoutUpgradeEventHandler(object sender, LayoutUpgradeEventArgs e);

    /// <summary>The image options of an item or button: image, image index or SVG image.</summary>
    public partial class ImageOptions
    {
        public Image Image { get; set; }
        public Image LargeImage { get; set; }
        public int ImageIndex { get; set; } = -1;
        public int LargeImageIndex { get; set; } = -1;
        public object Images { get; set; }
        public Svg.SvgImage SvgImage { get; set; }
        public Size SvgImageSize { get; set; }
        public DxImageUri ImageUri { get; set; } = new DxImageUri();
        public ImageLocation Location { get; set; }
        public bool AllowGlyphSkinning { get; set; }
        /// <summary>The image to draw: the image, else the SVG image drawn at the given size.</summary>
        public Image GetImage(int size = 16) => Image ?? SvgImage?.Render(new Size(size, size));
    }

    public enum ImageLocation { Default, TopCenter, MiddleLeft, MiddleCenter, MiddleRight }

    /// <summary>The name of an image in DevExpress's image gallery (not here: no image is drawn for it).</summary>
    public partial class DxImageUri { public string Uri { get; set; } = ""; public override string ToString() => Uri; }
}

namespace DevExpress.Utils.Svg
{
    /// <summary>An SVG image: its text is kept; for display it is drawn as a plain tile.</summary>
    public partial class SvgImage
    {
        public SvgImage() { }
        public SvgImage(Stream stream) { using (var r = new StreamReader(stream)) Source = r.ReadToEnd(); }
        public string Source { get; private set; } = "";
        public double Width { get; set; } = 16;
        public double Height { get; set; } = 16;
        public static SvgImage FromFile(string path) { using (var s = File.OpenRead(path)) return new SvgImage(s); }
        public static SvgImage FromStream(Stream stream) => new SvgImage(stream);
        public static SvgImage FromResources(string name, System.Reflection.Assembly assembly)
        {
            var s = assembly.GetManifestResourceStream(name);
            return s == null ? new SvgImage() : new SvgImage(s);
        }
        /// <summary>No SVG renderer here: a grey tile of the size asked for.</summary>
        public Image Render(Size size)
        {
            var bmp = new Bitmap(Math.Max(1, size.Width), Math.Max(1, size.Height));
            using (var g = Graphics.FromImage(bmp)) g.FillRectangle(Brushes.LightSlateGray, 2, 2, bmp.Width - 4, bmp.Height - 4);
            return bmp;
        }
        public static implicit operator SvgImage(byte[] data) => data == null ? null : new SvgImage(new MemoryStream(data));
    }
}

namespace DevExpress.Utils.Menu
{
    /// <summary>A menu item: a Windows Forms menu item that raises Click.</summary>
    public class DXMenuItem : IDisposable
    {
        public void Dispose() { }
        public DXMenuItem() { }
        public DXMenuItem(string caption) { Caption = caption; }
        public DXMenuItem(string caption, EventHandler click) : this(caption) { if (click != null) Click += click; }
        public DXMenuItem(string caption, EventHandler click, Image image) : this(caption, click) { Image = image; }
        public string Caption { get; set; } = "";
        public bool Enabled { get; set; } = true;
        public bool Visible { get; set; } = true;
        public bool BeginGroup { get; set; }
        public object Tag { get; set; }
        public Image Image { get; set; }
        public Svg.SvgImage SvgImage { get; set; }
        public ImageOptions ImageOptions { get; } = new ImageOptions();
        public event EventHandler Click;
        public void PerformClick() => OnClick();
        protected virtual void OnClick() => Click?.Invoke(this, EventArgs.Empty);
        /// <summary>The Windows Forms item that shows this one.</summary>
        public virtual ToolStripItem CreateToolStripItem()
        {
            var item = new ToolStripMenuItem(Caption, Image ?? ImageOptions.Image) { Enabled = Enabled, Visible = Visible, Tag = this };
            item.Click += (s, e) => OnClick();
            return item;
        }
    }

    public class DXMenuCheckItem : DXMenuItem
    {
        public DXMenuCheckItem() { }
        public DXMenuCheckItem(string caption, bool check) : base(caption) { Checked = check; }
        public bool Checked { get; set; }
        public event EventHandler CheckedChanged;
        protected override void OnClick() { Checked = !Checked; CheckedChanged?.Invoke(this, EventArgs.Empty); base.OnClick(); }
        public override ToolStripItem CreateToolStripItem() { var i = (ToolStripMenuItem)base.CreateToolStripItem(); i.Checked = Checked; return i; }
    }

    /// <summary>A menu of items: shown as a context menu.</summary>
    public class DXPopupMenu : DXSubMenuItem
    {
        public DXPopupMenu() { }
        public void ShowPopup(Control control, Point position)
        {
            var menu = new ContextMenuStrip();
            foreach (var i in Items) { if (i.BeginGroup && menu.Items.Count > 0) menu.Items.Add(new ToolStripSeparator()); menu.Items.Add(i.CreateToolStripItem()); }
            menu.Show(control, position);
        }
    }

    public class DXSubMenuItem : DXMenuItem
    {
        public DXSubMenuItem() { }
        public DXSubMenuItem(string caption) : base(caption) { }
        public DXMenuItemCollection Items { get; } = new DXMenuItemCollection();
        public override ToolStripItem CreateToolStripItem()
        {
            var item = (ToolStripMenuItem)base.CreateToolStripItem();
            foreach (var i in Items) item.DropDownItems.Add(i.CreateToolStripItem());
            return item;
        }
    }

    public class DXMenuItemCollection : List<DXMenuItem>
    {
        public new DXMenuItem Add(DXMenuItem item) { base.Add(item); return item; }
    }
}

namespace DevExpress.LookAndFeel
{
    public enum TouchUIMode { Default, True, False, Enhanced }

    /// <summary>The look and feel of the controls: a skin name that is kept, and an event when it changes.</summary>
    public partial class UserLookAndFeel
    {
        public static UserLookAndFeel Default { get; } = new UserLookAndFeel();
        public string SkinName { get; set; } = "Office 2019 Colorful";
        public bool UseDefaultLookAndFeel { get; set; } = true;
        public string ActiveSkinName => SkinName;
        public event EventHandler StyleChanged;
        public void SetSkinStyle(string skinName) { SkinName = skinName; StyleChanged?.Invoke(this, EventArgs.Empty); }
    }
}
