// Stand-in for DevExpress.XtraEditors: the members 012's ribbon handlers use.
namespace DevExpress.XtraEditors
{
    public static partial class XtraMessageBox
    {
        /// <summary>Whether message boxes take the application's skin; kept only.</summary>
        public static bool AllowCustomLookAndFeel { get; set; }
    }
}
