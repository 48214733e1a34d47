using Elledex.Core;
using PGK.Extensions;
using DevExpress.XtraVerticalGrid;
using DevExpress.XtraVerticalGrid.Rows;
namespace Elledex.Forms
{
    public partial class ContactChangerForm : DevExpress.XtraEditors.XtraForm
    {
        private void VGridControl1_Click(object sender, System.EventArgs e)
        {
            if (VGridControl1.FocusedRow is CategoryRow)
            {
                VGridControl1.FocusedRow.Properties.Value = global::Microsoft.VisualBasic.CompilerServices.Operators.NotObject(VGridControl1.FocusedRow.Properties.Value);
                foreach (MultiEditorRow row in VGridControl1.FocusedRow.ChildRows)
                    row.PropertiesCollection[1].Value = global::System.Runtime.CompilerServices.RuntimeHelpers.GetObjectValue(VGridControl1.FocusedRow.Properties.Value);
            }
        }

        private void SelectValues(bool selected)
        {
            try
            {
                foreach (BaseRow row in VGridControl1.Rows)
                {
                    row.Properties.Value = selected;
                    foreach (MultiEditorRow childRow in row.ChildRows)
                        childRow.PropertiesCollection[1].Value = selected;
                }
            }
            catch (System.Exception ex)
            {
                Elledex.Core.Common.ShowError(ex, true, "");
            }
        }

        private void SimpleButtonSelectAll_Click(object sender, System.EventArgs e)
        {
            SelectValues(true);
        }

        private void SimpleButtonSelectNothing_Click(object sender, System.EventArgs e)
        {
            SelectValues(false);
        }
    }
}
