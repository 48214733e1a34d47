/*
 * Event handlers for the views form: one hands the instant feedback source a newly created unit of
 * work whenever it asks for a session, and the others pass ribbon button clicks on to the form
 * connector or to the update check.
 */
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.Utils.ViewInfo;
using DevExpress.XtraBars;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraBars.ViewInfo;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.ViewInfo;
using PostSharp.Patterns.Diagnostics;

namespace Elledex.Forms
{
    public partial class ViewsForm : RibbonForm
    {
        private void XpInstantFeedbackSource_ResolveSession(object sender, DevExpress.Xpo.ResolveSessionEventArgs e)
        {
            // CreateUnitOfWork is called anew on every resolve request instead of reusing a
            // session stored on the form.
            e.Session = Elledex.Core.Items.UnitOfWorkExtensions.CreateUnitOfWork();
        }

        private void BarButtonItemShowMasterData_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            // Each show handler gets the connector through GetInstance on every click and keeps no
            // reference of its own.
            FormConnector.GetInstance().ShowMDB();
        }

        private void BarButtonItemShowUserConfig_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            FormConnector.GetInstance().ShowUserConfig();
        }

        private void BarButtonItemShowConfig_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            FormConnector.GetInstance().ShowConfig();
        }

        private void BarButtonItemCheckUpdate_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            // Passes true to CheckForUpdates and, like the other click handlers, does not use its
            // sender or event args.
            Elledex.Core.Common.CheckForUpdates(true);
        }
    }
}
