// Stand-in for DevExpress XtraEditors: the memo's context-menu event, which 011's TimerControl handles to add its
// spelling entries. The Windows Forms text box shows its own menu, so this stand-in never raises it.
namespace DevExpress.XtraEditors.Repository
{
    public partial class RepositoryItemMemoEdit
    {
        public event System.EventHandler<DevExpress.XtraEditors.Controls.BeforeShowMenuEventArgs> BeforeShowMenu;
    }
}
