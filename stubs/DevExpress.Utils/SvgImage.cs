// Stand-in for DevExpress.Utils: an SVG image made from a bitmap (011's ribbons set resource bitmaps as SVG images);
// the bitmap is kept inside the SVG text as an embedded PNG.
using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;

namespace DevExpress.Utils.Svg
{
    public partial class SvgImage
    {
        public static implicit operator SvgImage(Bitmap bitmap)
        {
            if (bitmap == null) return null;
            using (var png = new MemoryStream())
            {
                bitmap.Save(png, ImageFormat.Png);
                return new SvgImage
                {
                    Width = bitmap.Width,
                    Height = bitmap.Height,
                    Source = $"<svg xmlns=\"http://www.w3.org/2000/svg\" width=\"{bitmap.Width}\" height=\"{bitmap.Height}\">" +
                             $"<image width=\"{bitmap.Width}\" height=\"{bitmap.Height}\" href=\"data:image/png;base64,{Convert.ToBase64String(png.ToArray())}\"/></svg>"
                };
            }
        }
    }
}
