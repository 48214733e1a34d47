// Stands in for DevExpress Snap (members the 011 mail-merge form calls).
namespace DevExpress.Snap.Core.Native.Data
{
    public partial class SNDataInfo
    {
        /// <summary>True when the dragged field names no data path.</summary>
        public bool IsEmpty => DataPaths == null || DataPaths.Length == 0;
    }
}
