using System;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraGrid.Columns;
using Microsoft.VisualBasic.CompilerServices;

namespace Elledex.Forms
{
    public partial class ViewsForm : RibbonForm
    {
        private static void SetColumnFilterEqual(DevExpress.XtraGrid.Columns.GridColumn col, string value)
        {
            if (string.IsNullOrEmpty(value))
            {
                col.ClearFilter();
            }
            else
            {
                col.FilterInfo = new ColumnFilterInfo(string.Format("[{0}] = '{1}'", col.FieldName, value.Replace("'", "''")));
            }
        }

        private void BarEditItemIndex6_EditValueChanged(object sender, EventArgs e)
        {
            IndexChanged(colIndex6, Conversions.ToString(NewLateBinding.LateGet(sender, null, "EditValue", new object[0], null, null, null)));
        }

        private void BarEditItemIndex5_EditValueChanged(object sender, EventArgs e)
        {
            IndexChanged(colIndex5, Conversions.ToString(NewLateBinding.LateGet(sender, null, "EditValue", new object[0], null, null, null)));
        }

        private void BarEditItemIndex4_EditValueChanged(object sender, EventArgs e)
        {
            IndexChanged(colIndex4, Conversions.ToString(NewLateBinding.LateGet(sender, null, "EditValue", new object[0], null, null, null)));
        }

        private void BarEditItemIndex3_EditValueChanged(object sender, EventArgs e)
        {
            IndexChanged(colIndex3, Conversions.ToString(NewLateBinding.LateGet(sender, null, "EditValue", new object[0], null, null, null)));
        }
    }
}
