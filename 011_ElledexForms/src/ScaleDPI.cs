using System;
using System.Drawing;

namespace Elledex.Forms
{
    /// <summary>The screen's scaling against 96 dpi, for sizes the forms compute in code.</summary>
    public static class ScaleDPI
    {
        /// <summary>The vertical factor, e.g. 1.5 at 144 dpi.</summary>
        public static float ScaleFactorVert
        {
            get
            {
                using (var g = Graphics.FromHwnd(IntPtr.Zero))
                    return g.DpiY / 96f;
            }
        }
    }
}
