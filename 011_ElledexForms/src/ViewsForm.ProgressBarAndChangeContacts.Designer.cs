using System.Linq;

namespace Elledex.Forms
{
    public partial class ViewsForm
    {
        private void frmProgressBar_FormClosing(object sender, System.Windows.Forms.FormClosingEventArgs e)
        {
            ((ProgressForm)sender).TopMost = false;
            if (ObjectExtensions.IsNotNull(contactPropertiesChanger) && !contactPropertiesChanger.Finished && ObjectExtensions.IsNotNull(contactPropertiesChanger))
            {
                contactPropertiesChanger.AbortNextItem = true;
            }
        }

        private void ShowProgressBar(int max, string name)
        {
            frmProgressBar = new ProgressForm();
            frmProgressBar.Text = name;
            frmProgressBar.ProgressBarControl1.Properties.Maximum = max;
            frmProgressBar.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            frmProgressBar.TopMost = true;
            frmProgressBar.Show(this);
        }

        private void BarButtonItemChangeFilteredContacts_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            try
            {
                if (StringExtensions.IsEmpty(GridViewMain.ActiveFilterString) & StringExtensions.IsEmptyOrWhiteSpace(GridViewMain.FindFilterText) && Elledex.Core.ControlExtension.ShowMsgBox(this, "Sie haben keinen Filter gesetzt. Sind Sie sicher, dass sie alle Kontakte bearbeiten möchten?", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) == System.Windows.Forms.DialogResult.No)
                {
                    return;
                }

                using (var itemChangerForm = new ItemChangerForm())
                {
                    itemChangerForm.ContactIDs.AddRange(GridViewMain.DataController.GetAllFilteredAndSortedRows().Cast<object>().Select((x) => (Elledex.Core.Items.XPOContact)x).Select((x) => x.Oid));
                    itemChangerForm.BarStaticItemFilter.Caption = string.Format("Filter: {0} | FindFilter: {1}", GridViewMain.ActiveFilterString, GridViewMain.FindFilterText);
                    itemChangerForm.ShowDialog();
                }
            }
            catch (System.Exception ex)
            {
                PGK.Extensions.MiscellaneousExtension.Show(ex, "");
            }
        }

        private void XpInstantFeedbackSource_DismissSession(object sender, DevExpress.Xpo.ResolveSessionEventArgs e)
        {
            Elledex.Core.XPOExtension.Dispose(e.Session);
        }
    }
}
