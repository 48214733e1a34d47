// Stand-in for DevExpress.XtraBars (DevExpress's bars and docking), a member the preview calls beside the
// others: the properties of a caption button (its tooltip); the caption button stands where the
// preview looks for it (ButtonPanel).
namespace DevExpress.XtraBars.Docking2010
{
    public interface IButtonProperties
    {
        string Caption { get; }
        string ToolTip { get; }
    }
}

namespace DevExpress.XtraEditors.ButtonPanel
{
    public partial class BaseButton : DevExpress.XtraBars.Docking2010.IButtonProperties
    {
        public DevExpress.XtraBars.Docking2010.IButtonProperties Properties => this;
    }
}
