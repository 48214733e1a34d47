/*
 * Links the preview's header button to the active workspace's activity form, which records the web
 * view's current address and title, and trims the document view's customization menu to Zoom.
 */
using DevExpress.XtraBars.Docking2010;
using System;


namespace Elledex.Forms
{
    public partial class PreviewControl : DevExpress.XtraEditors.XtraUserControl
    {

        internal void Initialize()
        {
            var dock = ElledexWorkspace.GetActiveWorkspace().TourPage.LocalDockManager;
            // Assumes the second auto-hide container's first control is an ActivityForm, or the
            // index or cast throws.
            var activityForm = (ActivityForm)dock.AutoHideContainers[1].Controls[0];

            HeaderButton.Image = activityForm.imageCollection1.Images[1];
            HeaderButton.Click += (sende1r, e1) =>
            {
                if (e1.Button == HeaderButton)
                {
                    activityForm.AddLinkToActivities(WebView21.CoreWebView2.Source, WebView21.CoreWebView2.DocumentTitle);
                }
            };
            ElledexWorkspace.GetActiveWorkspace().MDIManager.DocumentManager.View.SetCustomizationMenu += (sender, e) =>
            {
                var menu = e.Menu;
                menu?.MenuItems?.ForEach(x =>
                {
                    // Hides every item whose caption is not exactly "Zoom", compared
                    // case-sensitively.
                    if (!x.Caption.Equals("Zoom"))
                    {
                        x.Visible = false;
                    }
                });
            };

        }

    }
}
