// Stand-in for DevExpress.XtraNavBar (DevExpress's navigation bar): an item found by its name, as the views
// select a view's item.
namespace DevExpress.XtraNavBar
{
    public partial class NavBarItemCollection
    {
        public NavBarItem this[string name] => Find(item => item.Name == name);
    }
}
