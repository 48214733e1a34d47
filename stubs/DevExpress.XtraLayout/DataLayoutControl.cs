// Stand-in for DevExpress.XtraDataLayout (DevExpress's data layout control, in the XtraLayout library):
// the layout control of 012's form region, with the data source its editors are bound to.
namespace DevExpress.XtraDataLayout
{
    public class DataLayoutControl : DevExpress.XtraLayout.LayoutControl
    {
        /// <summary>The source the form's editors bind to (they carry their own bindings).</summary>
        public object DataSource { get; set; }
    }
}

namespace DevExpress.XtraLayout
{
    public enum TextAlignModeGroup { UseParentOptions, AlignLocal, AlignWithChildren, AutoSize, CustomSize }

    public partial class LayoutControlOptionsItemText
    {
        /// <summary>How a group aligns its items' captions; kept only.</summary>
        public TextAlignModeGroup TextAlignMode { get; set; }
    }
}
