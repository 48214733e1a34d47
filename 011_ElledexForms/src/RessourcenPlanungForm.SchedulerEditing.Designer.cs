using System;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraBars;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraGrid;
using DevExpress.XtraGrid.Views.Grid.ViewInfo;
using DevExpress.XtraScheduler;
using Elledex.Core;
using Elledex.Core.OutlookHelper;
using Redemption;
using PGK.Extensions;
using PostSharp.Patterns.Diagnostics;
using RDOFolder = Redemption.RDOFolder;

namespace Elledex.Forms;

public partial class RessourcenPlanungForm : RibbonForm
{
    [Log()]
    private void SchedulerControl1_InplaceEditorShowing(object sender, InplaceEditorEventArgs e)
    {
        try
        {
            e.SchedulerInplaceEditorEventArgs.Handled = false;
        }
        catch (Exception ex)
        {
            ex.Show();
            Close();
        }
    }

    [Log()]
    private void SchedulerControl1_EditAppointmentFormShowing(object sender, AppointmentFormEventArgs e)
    {
        try
        {
            e.Handled = e.CommandSourceType != DevExpress.Utils.Commands.CommandSourceType.Menu;
        }
        catch (Exception ex)
        {
            ex.Show();
            Close();
        }
    }

    [Log()]
    private void SchedulerControl1_DoubleClick(object sender, EventArgs e)
    {
        openingActivity = true;
        try
        {
            if (SchedulerControl1.SelectedAppointments.Any())
            {
                var entryId = SchedulerControl1.SelectedAppointments?.First().CustomFields[STR_EntryID]?.ToString();
                var OITaskId = SchedulerControl1.SelectedAppointments?.First().CustomFields[STR_OITaskID]?.ToString();

                if (OITaskId.IsNotEmptyOrWhiteSpace())
                {
                    ActivityFormController.ShowActivityFromOITaskID(OITaskId);
                }
                else if (entryId.IsNotEmptyOrWhiteSpace())
                {
                    RDOMail rdoMail = null;
                    try
                    {
                        rdoMail = OutlookController.GetRDOItem(entryId, true);
                        rdoMail.Display();
                    }
                    catch (Exception ex)
                    {
                        ex.Show();
                    }
                    finally
                    {
                        OutlookExtension.ReleaseCom(ref rdoMail);
                    }
                }
            }
        }
        catch (Exception ex)
        {
            ex.Show();
        }

        openingActivity = false;
    }

    [Log()]
    private void BarButtonItemOpenActivity_ItemClick(object sender, ItemClickEventArgs e)
    {
        try
        {
            if (SchedulerControl1.SelectedAppointments.Any())
            {
                string vorgangsId = SchedulerControl1.SelectedAppointments?.First().CustomFields[STR_OITaskID]?.ToString();
                if (vorgangsId.IsNotEmptyOrWhiteSpace())
                {
                    ActivityFormController.ShowActivityFromOITaskID(vorgangsId);
                }
                else
                {
                    this.ShowMsgBox("Kein Vorgangslink hinterlegt oder kein Vorgang.");
                }
            }
        }
        catch (Exception ex)
        {
            ex.Show();
        }
    }
}
