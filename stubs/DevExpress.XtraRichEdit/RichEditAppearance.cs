// Stand-in for DevExpress.XtraRichEdit's RichEditControl, the member 013 (Postbuch) sets: the appearance of
// its text (the font and colours reach the text box).
using DevExpress.Utils;

namespace DevExpress.XtraRichEdit
{
    public partial class RichEditControl
    {
        public RichEditAppearance Appearance => appearance ?? (appearance = new RichEditAppearance());
        RichEditAppearance appearance;
    }

    public class RichEditAppearance
    {
        public AppearanceObject Text { get; } = new AppearanceObject();
    }
}
