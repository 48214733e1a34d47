using System.Drawing;

namespace Elledex.Forms.Properties
{
    /// <summary>Images of the C# screens; blank where the art is missing.</summary>
    public static class Resources
    {
        public static Bitmap filter_16x16 => new Bitmap(16, 16);
    }
}

namespace Elledex.Forms.Resources
{
    /// <summary>The captions of the picture editor's menu that PreviewControl looks for.</summary>
    public static class Res
    {
        public static string Copy => "Kopieren";
        public static string Zoom => "Zoom";
        public static string Resize => "Größe ändern";
        public static string ChangeBackColor => "Hintergrundfarbe ändern";
    }
}
