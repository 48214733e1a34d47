/*
 * Extension helpers for DevExpress column views: naming columns after their field names, pulling
 * quoted values out of a column's filter string, showing and fetching the find panel, and hiding
 * or captioning a column.
 */
using System.Collections.Generic;
using System.Linq;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Controls;
using DevExpress.XtraGrid.Views.Base;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using PGK.Extensions;
using PostSharp.Patterns.Diagnostics;

namespace Elledex.Core
{
    public static partial class GridViewExtensions
    {
        public static void SetColumnNamesToFieldNames(this ColumnView view)
        {
            foreach (GridColumn col in view.Columns)
                col.Name = "col{0}".FormatWith(col.FieldName);
        }

        public static IEnumerable<string> GetFilterValues(this GridColumn column)
        {
            // Each run of non-quote characters between single quotes is captured, so the filter
            // "[Cat] = 'A' Or [Cat] = 'B'" yields "A" and "B"; an empty filter yields an empty
            // sequence.
            return column.FilterInfo.FilterString.IsEmpty()
                ? Enumerable.Empty<string>()
                : new System.Text.RegularExpressions.Regex("'(?'Cat'[^']+)'").Matches(column.FilterInfo.FilterString).Cast<object>().Select(m => m as System.Text.RegularExpressions.Match).Select(m => m.Groups["Cat"].Value);
        }

        public static FindControl GetFindPanel(ColumnView obj)
        {
            // The panel is shown before searching all nested child controls by name; First throws
            // if no control named FindControl exists.
            obj.ShowFindPanel();
            return (FindControl)(obj.GridControl.Controls.Find("FindControl", true).First());
        }

        public static void SetColumnOptions(GridColumn col, string caption)
        {
            if ( !col.IsNull() )
            {
                // An empty caption hides the column from both grid and customization form;
                // otherwise its visibility is left unchanged.
                if (caption.IsEmpty())
                {
                    col.Visible = false;
                    col.OptionsColumn.ShowInCustomizationForm = false;
                }
                else
                {
                    col.OptionsColumn.ShowInCustomizationForm = true;
                    col.Caption = caption;
                }
            }

        }


    }
}
