// Stand-in for DevExpress.Snap (DevExpress's mail merge editor), a member the mail merge screen calls
// beside the others: whether a field dragged from the field list names any data.
namespace DevExpress.Snap.Core.Native.Data
{
    public partial class SNDataInfo
    {
        public bool IsEmpty => DataPaths == null || DataPaths.Length == 0;
    }
}
