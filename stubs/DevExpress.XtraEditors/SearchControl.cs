// Stand-in for DevExpress.XtraEditors (DevExpress's editors): the search control's mask, which the views
// set to the searchable members.
namespace DevExpress.XtraEditors.Repository
{
    public partial class RepositoryItemSearchControl
    {
        public string EditMask { get; set; } = "";
    }
}
