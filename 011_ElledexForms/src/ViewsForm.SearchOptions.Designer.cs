using System;
using DevExpress.XtraEditors.Controls;
using Microsoft.VisualBasic.CompilerServices;

namespace Elledex.Forms
{
    public partial class ViewsForm : DevExpress.XtraBars.Ribbon.RibbonForm
    {

        private void CheckEditSearchOnlyOIDocs_CheckedChanged(object sender, EventArgs e)
        {
            My.MySettingsProperty.Settings.Views_SearchOIDocsOnly = CheckEditSearchOnlyOIDocs.Checked;
        }


        private void CheckEditSearchAdditionalProterties_CheckedChanged(object sender, EventArgs e)
        {
            My.MySettingsProperty.Settings.Views_SearchAdditionalProperties = Conversions.ToString(CheckEditSearchAdditionalProterties.Checked);
            if (!CheckEditSearchAdditionalProterties.Checked && !CheckEditSearchFulltext.Checked)
                CheckEditSearchFulltext.Checked = true;
        }

        private void CheckEditSearchFulltext_CheckedChanged(object sender, EventArgs e)
        {
            My.MySettingsProperty.Settings.Views_SearchFullText = Conversions.ToString(CheckEditSearchFulltext.Checked);
            if (!CheckEditSearchAdditionalProterties.Checked && !CheckEditSearchFulltext.Checked)
                CheckEditSearchAdditionalProterties.Checked = true;
        }


        private void cboSearchPathFilter_Properties_ButtonClick(object sender, ButtonPressedEventArgs e)
        {
            if (e.Button.Kind == ButtonPredefines.Right)
            {
                cboSearchPathFilter.EditValue = null;
                My.MySettingsProperty.Settings.Views_SearchPathFilter = cboSearchPathFilter.Text;
            }
        }
    }
}
