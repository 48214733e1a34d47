/*
 * Fills a read-only user-properties panel from the activity behind the focused appointment row,
 * switches the navigation bar to a named view, and loads the shared and per-user view lists into
 * form fields. The property values are read from the activity by each template row's normalized
 * name before the layout controls are built. Errors are swallowed through the project-error calls;
 * only the view loader shows them.
 */
using DevExpress.Xpo;
using DevExpress.XtraNavBar;
using Elledex.Core;
using Elledex.Core.Configuration;
using Elledex.Core.Items;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Windows.Forms;

namespace Elledex.Forms
{
    public partial class AppointmentViewsForm
    {
        private void LoadUserpropertiesFromTerminRow(bool forceLoad = false)
        {
            try
            {
                // forceLoad allows loading while the dock panel is hidden; if
                // BarButtonItemAuswertung is disabled, nothing runs, not even the disabling loop.
                if (!IsDisposed && (DockPanelUserproperties.Visible | forceLoad) && BarButtonItemAuswertung.Enabled)
                {
                    string TaskID = this.GridViewTermine.GetFocusedRowCellValue(colOITaskID)?.ToString();
                    // A missing cell value gives null through ?., and like an empty ID it skips
                    // the lookup, so the panel keeps its current controls.
                    if (TaskID.IsNotEmptyOrWhiteSpace())
                    {
                        using UnitOfWork uow = UnitOfWorkExtensions.CreateUnitOfWork();
                        XPOActivity oiTask = XPOExtension.GetActivityByTaskID(uow, TaskID);
                        if (oiTask.IsNotNull())
                        {
                            dsUserProperties.UserPropertyDataTable dt = new();
                            UserPropertiesExtension.LoadFromFile(ref dt);
                            foreach (var row in dt)
                            {
                                string pname = row.Name.GetNormalizedUPName();
                                // The value is stored as returned, null included.
                                object value = oiTask.GetMemberValue(pname);
                                row.Value = value;
                            }
                            UserPropertiesLayoutControlHelper.AddUserPropertiesControls(dt, LayoutControlUserProperties, false, true);
                        }
                    }
                    // This runs whether or not a task was found, so the panel stays read-only;
                    // controls with an empty name stay enabled.
                    foreach (Control c in LayoutControlUserProperties.Controls)
                    {
                        // Disable all controls, except scrollbars
                        if (c.Name.IsNotEmptyOrWhiteSpace() && !c.Name.ToLower().Contains("scroll"))
                        {
                            c.Enabled = false;
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // The error is set and cleared at once, so any failure here is dropped without a
                // message.
                ProjectData.SetProjectError(ex);
                ProjectData.ClearProjectError();
            }
        }

        public void SetView(string viewName)
        {
            try
            {
                NavBarItem navBarItem = NavBarControl1.Items[viewName];
                if (navBarItem.IsNull())
                {
                    // If the name yields null, the "User"-suffixed item is tried, e.g. "Week" then
                    // "WeekUser".
                    navBarItem = NavBarControl1.Items[viewName + "User"];
                }

                if (navBarItem.IsNotNull())
                {
                    NavBarControl1.SelectedLink = navBarItem.Links[0];
                    // PerformClick raises the link's click so its handler applies the view; an
                    // item with no links throws and falls to the catch.
                    navBarItem.Links[0].PerformClick();
                }
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                ProjectData.ClearProjectError();
                try
                {
                    // The Standard item is selected but not clicked; if that fails too, the error
                    // is dropped.
                    NavBarItem standardItem = NavBarControl1.Items["Standard"];
                    NavBarControl1.SelectedLink = standardItem.Links[0];
                }
                catch (Exception ex2)
                {
                    ProjectData.SetProjectError(ex2);
                    ProjectData.ClearProjectError();
                }
            }
        }

        private void LadeAnsichten()
        {
            try
            {
                viewsAllUsers = Views.LoadAppointmentViews();
                // If this load fails, viewsAllUsers already holds the new list while viewsUser
                // keeps its old value.
                viewsUser = Views.LoadAppointmentViewsUser();
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                ex.Show("");
                ProjectData.ClearProjectError();
            }
        }
    }
}
