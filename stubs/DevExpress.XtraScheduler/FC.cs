// Stand-in for DevExpress XtraScheduler: a resource's visibility, which 011's resource planning sets per user.
namespace DevExpress.XtraScheduler
{
    public partial class Resource
    {
        public bool Visible { get; set; } = true;
    }
}
