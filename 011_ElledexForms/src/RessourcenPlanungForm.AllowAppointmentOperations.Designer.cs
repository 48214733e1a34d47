namespace Elledex.Forms
{
    public partial class RessourcenPlanungForm :DevExpress .XtraBars .Ribbon .RibbonForm
    {
        private void SchedulerControl1_AllowAppointmentDragBetweenResources(object sender, DevExpress.XtraScheduler.AppointmentOperationEventArgs e)
        {
            e.Allow = (BarButtonItemRefresh.Enabled & !isClosing & BarEditItemMarquee.Visibility != DevExpress.XtraBars.BarItemVisibility.Always) || e.Appointment == activityAppointment;
        }

        private void SchedulerControl1_AllowAppointmentDrag(object sender, DevExpress.XtraScheduler.AppointmentOperationEventArgs e)
        {
            e.Allow = (BarButtonItemRefresh.Enabled & !isClosing & BarEditItemMarquee.Visibility != DevExpress.XtraBars.BarItemVisibility.Always) || e.Appointment == activityAppointment;
        }

        private void SchedulerControl1_AllowAppointmentEdit(object sender, DevExpress.XtraScheduler.AppointmentOperationEventArgs e)
        {
            e.Allow = (BarButtonItemRefresh.Enabled & !isClosing & BarEditItemMarquee.Visibility != DevExpress.XtraBars.BarItemVisibility.Always) || e.Appointment == activityAppointment;
        }

        private void SchedulerControl1_AllowAppointmentDelete(object sender, DevExpress.XtraScheduler.AppointmentOperationEventArgs e)
        {
            e.Allow = e.Appointment != activityAppointment && System.Convert.ToString (e.Appointment .CustomFields [STR_EntryID]).IsNotEmptyOrWhiteSpace ();
        }
    }
}
