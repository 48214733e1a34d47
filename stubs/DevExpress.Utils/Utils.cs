// Stand-in for DevExpress.Utils (DevExpress's shared WinForms helpers): appearances, layout options and
// the float point, as plain classes over System.Drawing.
using System.Drawing;

namespace DevExpress.Utils
{
    /// <summary>Colours and font of a painted element.</summary>
    public partial class AppearanceObject
    {
        public Color BackColor { get; set; }
        public Color ForeColor { get; set; }
        public Font Font { get; set; }
        public AppearanceOptions Options { get; } = new AppearanceOptions();
    }

    public partial class AppearanceOptions
    {
        public bool UseBackColor { get; set; }
        public bool UseForeColor { get; set; }
        public bool UseFont { get; set; }
    }

    /// <summary>A default appearance: colours and font.</summary>
    public class AppearanceDefault
    {
        public AppearanceDefault() { }
        public AppearanceDefault(Color foreColor, Color backColor) { ForeColor = foreColor; BackColor = backColor; }
        public Color ForeColor { get; set; }
        public Color BackColor { get; set; }
        public Font Font { get; set; }
    }

    public struct PointFloat
    {
        public PointFloat(float x, float y) { X = x; Y = y; }
        public float X { get; set; }
        public float Y { get; set; }
    }

    /// <summary>What a saved layout holds.</summary>
    public partial class OptionsLayoutBase
    {
        public static OptionsLayoutBase FullLayout { get; } = new OptionsLayoutBase();
        public string LayoutVersion { get; set; } = "";
    }
}

namespace DevExpress.Utils
{
    /// <summary>A setting that is on, off, or left to the default.</summary>
    public enum DefaultBoolean { True, False, Default }
}
