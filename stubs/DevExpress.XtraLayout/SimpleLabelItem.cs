// Stand-in for DevExpress.XtraLayout: the member 017 AlroNex's frmChangeRootPath sets (DataLayoutControl and
// TextAlignModeGroup stand in DataLayoutControl.cs).
namespace DevExpress.XtraLayout
{
    public partial class SimpleLabelItem
    {
        public TextAlignModeItem TextAlignMode { get; set; }
    }
}
