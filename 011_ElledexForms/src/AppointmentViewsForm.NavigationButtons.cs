/*
 * Handles clicks on this ribbon form's navigation buttons: one closes the form, and the rest pass
 * control to shared helpers that switch to another application window, show the dashboard, or open
 * another form.
 */
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraLayout.Utils;
using DevExpress.XtraBars;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraTreeList.Nodes;
using Elledex.Enums;


namespace Elledex.Forms
{
    public partial class AppointmentViewsForm : RibbonForm
    {
        /// <summary>
        /// Close() raises the standard FormClosing and FormClosed events, so any closing logic in
        /// this partial class still runs.
        /// </summary>
        private void BarButtonItemClose_ItemClick(object sender, ItemClickEventArgs e)
        {
            Close();
        }

        private void BarButtonItemOutlook_ItemClick(object sender, ItemClickEventArgs e)
        {
            Elledex.Core.Common.SetOutlookApplicationFocus();
        }

        private void BarButtonItemDashboard_ItemClick(object sender, ItemClickEventArgs e)
        {
            Elledex.Core.Common.ShowDashboard();
        }

        private void BarButtonItemContacts_ItemClick(object sender, ItemClickEventArgs e)
        {
            // The view type argument selects which view the controller opens.
            ViewsFormController.ShowViewsForm(ViewsForm.ViewType.Contacts);
        }

        private void BarButtonItemTasks_ItemClick(object sender, ItemClickEventArgs e)
        {
            // The Tasks button opens the activities form through the FormConnector instance, not
            // through ViewsFormController.
            FormConnector.GetInstance().ShowActivitiesForm();
        }
    }
}
