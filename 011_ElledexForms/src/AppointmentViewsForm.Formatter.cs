using DevExpress.Utils;

namespace DevExpress.XtraGrid
{
    /// <summary>The display formats the appointment list gives its columns by their type.</summary>
    public enum FormatFormatter
    {
        /// <summary>Date and short time, e.g. 14.12.2026 09:30.</summary>
        DateTime
    }
}

namespace Elledex.Forms
{
    using DevExpress.XtraGrid;

    public static class FormatFormatterExtensions
    {
        /// <summary>Shows the column's values in the given format.</summary>
        public static void SetFormatter(this FormatInfo format, FormatFormatter formatter)
        {
            switch (formatter)
            {
                case FormatFormatter.DateTime:
                    format.FormatType = FormatType.DateTime;
                    format.FormatString = "g";
                    break;
            }
        }
    }
}
