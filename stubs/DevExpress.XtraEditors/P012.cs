// Stand-in for DevExpress.XtraEditors: the members 012's form region and ribbon handlers use.
using DevExpress.Data;
using DevExpress.Utils;

namespace DevExpress.XtraEditors
{
    public static partial class XtraMessageBox
    {
        /// <summary>Whether message boxes take the application's skin; kept only.</summary>
        public static bool AllowCustomLookAndFeel { get; set; }
    }
}

namespace DevExpress.XtraEditors.Controls
{
    public partial class LookUpColumnInfo
    {
        public LookUpColumnInfo(string fieldName, string caption, int width, FormatType formatType, string formatString, bool visible,
            HorzAlignment alignment, ColumnSortOrder sortOrder, DefaultBoolean allowSort) : this(fieldName, caption, width) { Visible = visible; }
    }
}
