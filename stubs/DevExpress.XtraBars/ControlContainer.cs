// Stand-in for DevExpress.XtraBars (DevExpress's bars and docking): the dock panel of a panel's container,
// as 011's ContactLinkControl reads it for its caption.
namespace DevExpress.XtraBars.Docking
{
    public partial class ControlContainer
    {
        /// <summary>The dock panel that holds this container.</summary>
        public DockPanel Panel => Parent as DockPanel;
    }
}
