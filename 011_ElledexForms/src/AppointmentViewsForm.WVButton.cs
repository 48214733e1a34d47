/*
 * Handles a ribbon button click on this form by calling ShowWV on the shared FormConnector
 * instance.
 */
using DevExpress.XtraBars;
using Elledex.Core.Items;
using PostSharp.Patterns.Diagnostics;

namespace Elledex.Forms
{
    public partial class AppointmentViewsForm : DevExpress.XtraBars.Ribbon.RibbonForm
    {
        [Log]
        private void BarButtonItemWV_ItemClick(object sender, ItemClickEventArgs e)
        {
            // The sender and click arguments are not used.
            FormConnector.GetInstance().ShowWV();
        }
    }
}
