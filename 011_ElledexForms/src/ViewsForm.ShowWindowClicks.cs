/*
 * Handles ribbon button clicks on the views form that bring other windows forward. Each handler
 * ignores its sender and event arguments and makes a single call, either to static helpers on
 * Common and ViewsFormController or through the FormConnector instance. No state is kept or shared
 * between the handlers, and they need no call order.
 */
using System.Windows.Forms;
using DevExpress.Data.Filtering;
using DevExpress.Utils;
using DevExpress.XtraBars;
using DevExpress.XtraBars.Navigation;
using DevExpress.XtraEditors;
using DevExpress.XtraGrid;
using DevExpress.XtraGrid.Views.Grid;
using DevExpress.XtraGrid.Views.Tile;
using DevExpress.XtraLayout;
using DevExpress.XtraPdfViewer;
using DevExpress.XtraScheduler;
using DevExpress.XtraSpreadsheet;
using DevExpress.XtraTab;
using DevExpress.XtraTreeList;
using DevExpress.XtraVerticalGrid;
using Elledex.Core;
using Elledex.Core.Items;
using Elledex.Enums;
using Elledex.PreviewHandler.PreviewHandlerHost;
using Elledex.SearchEngine;
using Microsoft.VisualBasic.CompilerServices;
using PGK.Extensions;
using PostSharp.Patterns.Diagnostics;
using System.IO.IsolatedStorage;
using Elledex.Forms;

namespace Elledex.Forms
{
    public partial class ViewsForm : DevExpress.XtraBars.Ribbon.RibbonForm
    {
        private void BarButtonItemShowOutlook_ItemClick(object sender, ItemClickEventArgs e)
        {
            // Moves focus to the Outlook application through Common rather than showing a form of
            // this program.
            Common.SetOutlookApplicationFocus();
        }

        private void BarButtonItemShowMainForm_ItemClick(object sender, ItemClickEventArgs e)
        {
            Common.ShowDashboard();
        }

        private void BarButtonItemShowContacts_ItemClick(object sender, ItemClickEventArgs e)
        {
            // Opens the views form for contacts, passing null for both remaining arguments.
            ViewsFormController.ShowViewsForm(ViewType.Contacts, null, null);
        }

        private void BarButtonItemShowActivities_ItemClick(object sender, ItemClickEventArgs e)
        {
            // Uses the instance returned by FormConnector.GetInstance rather than a static helper,
            // as does the appointments handler below.
            FormConnector.GetInstance().ShowActivitiesForm();
        }

        private void BarButtonItemAppointment_ItemClick(object sender, ItemClickEventArgs e)
        {
            FormConnector.GetInstance().ShowAppointmentsForm();
        }
    }
}
