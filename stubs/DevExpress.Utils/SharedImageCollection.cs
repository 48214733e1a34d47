// Stand-in for DevExpress.Utils, the members 013 (Postbuch) calls: SharedImageCollection (one image
// collection that several forms of a program share), blank images for a collection whose art is missing, an image's alignment in a column header, text trimming.
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace DevExpress.Utils
{
    public class SharedImageCollection : Component, ISupportInitialize
    {
        void ISupportInitialize.BeginInit() { }
        void ISupportInitialize.EndInit() { }
        public SharedImageCollection() { }
        public SharedImageCollection(IContainer container) { container?.Add(this); }
        public ImageCollection ImageSource { get; } = new ImageCollection();
        public Control ParentControl { get; set; }
    }

    public partial class ImageOptions
    {
        public StringAlignment Alignment { get; set; }
        /// <summary>Whether a form's caption shows its icon (a form's IconOptions).</summary>
        public bool ShowIcon { get; set; } = true;
    }

    /// <summary>A form's .resx names the images of a collection whose art is missing by their count.</summary>
    [TypeConverter(typeof(ImageCollectionStreamerConverter))]
    public partial class ImageCollectionStreamer
    {
        internal int BlankImages { get; set; }
    }

    public class ImageCollectionStreamerConverter : TypeConverter
    {
        public override bool CanConvertFrom(ITypeDescriptorContext context, System.Type sourceType) => sourceType == typeof(string) || base.CanConvertFrom(context, sourceType);
        public override object ConvertFrom(ITypeDescriptorContext context, System.Globalization.CultureInfo culture, object value) =>
            value is string s ? new ImageCollectionStreamer(null) { BlankImages = int.Parse(s, culture) } : base.ConvertFrom(context, culture, value);
    }

    public enum Trimming { Default, None, Character, Word, EllipsisCharacter, EllipsisWord, EllipsisPath }

    public partial class TextOptions
    {
        public Trimming Trimming { get; set; }
    }
}

namespace DevExpress.LookAndFeel
{
    public partial class UserLookAndFeel
    {
        /// <summary>A skin and its colour palette; the palette is kept with the skin name.</summary>
        public void SetSkinStyle(string skinName, string paletteName) { ActivePaletteName = paletteName; SetSkinStyle(skinName); }
        public string ActivePaletteName { get; private set; }
    }
}

namespace DevExpress.Skins
{
    /// <summary>Skins and the screen's DPI: Windows Forms scales by itself here.</summary>
    public static class SkinManager
    {
        public static void SetDPIAware() { }
    }
}
