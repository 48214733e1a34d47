// Stand-in for DevExpress's DataLayoutControl (DevExpress.XtraDataLayout), as 017's MainForm uses it: a layout
// control whose items place editors that are bound on their own.
namespace DevExpress.XtraDataLayout
{
    public class DataLayoutControl : DevExpress.XtraLayout.LayoutControl
    {
        public object DataSource { get; set; }
    }
}

namespace DevExpress.XtraLayout
{
    public enum TextAlignModeGroup { UseParentOptions, AlignLocal, AlignWithChildren, AutoSize, CustomSize }

    public partial class LayoutControlOptionsItemText
    {
        public TextAlignModeGroup TextAlignMode { get; set; }
    }

    public partial class SimpleLabelItem
    {
        public TextAlignModeItem TextAlignMode { get; set; }
    }
}
