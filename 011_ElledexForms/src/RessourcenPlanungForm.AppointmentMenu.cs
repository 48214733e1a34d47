/*
 * Drives the appointment context menu and duration editor of the resource-planning scheduler. When
 * the scheduler raises its popup-menu event, its own items are cleared. A custom popup is shown
 * only if the first selected appointment has a non-blank EntryID or OITaskID custom field, and
 * each open button is enabled only for the field it needs. The open-appointment button loads the
 * Outlook item for the EntryID through Redemption and displays it. Changes in the duration editor
 * are written to the stored activity appointment unless an activity appointment is being added.
 */
using System;
using System.Linq;
using System.Windows.Forms;
using Elledex.Core;
using Elledex.Core.OutlookHelper;
using PGK.Extensions;

namespace Elledex.Forms
{
    public partial class RessourcenPlanungForm
    {
        /// <summary>
        /// Custom-field keys read from the selected appointment by both the popup handler and the
        /// open handler.
        /// </summary>
        private const string STR_OITaskID = "OITaskID";
        private const string STR_EntryID = "EntryID";

        /// <summary>
        /// Appointment whose duration the duration editor sets; it must be non-null when a change
        /// is applied, otherwise the handler shows the exception.
        /// </summary>
        private DevExpress.XtraScheduler.Appointment? activityAppointment;
        /// <summary>
        /// While true, value changes in the duration editor are not written to activityAppointment.
        /// </summary>
        private bool addingActivityAppointment;

        private DevExpress.XtraScheduler.SchedulerControl _SchedulerControl1;
        private DevExpress.XtraBars.BarEditItem _BarEditItemSetDuration;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemOpenAppointment;

        internal virtual DevExpress.XtraBars.BarEditItem BarEditItemSetDuration
        {
            get
            {
                return _BarEditItemSetDuration;
            }

            set
            {
                // Detaching from the previous item before swapping keeps a replaced item from
                // still calling this form and stops the handler being attached twice to the same
                // item.
                if (_BarEditItemSetDuration != null)
                {
                    _BarEditItemSetDuration.EditValueChanged -= BarEditItemSetDuration_EditValueChanged;
                }

                _BarEditItemSetDuration = value;
                if (_BarEditItemSetDuration != null)
                {
                    _BarEditItemSetDuration.EditValueChanged += BarEditItemSetDuration_EditValueChanged;
                }
            }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemOpenActivity { get; set; }

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemOpenAppointment
        {
            get
            {
                return _BarButtonItemOpenAppointment;
            }

            set
            {
                if (_BarButtonItemOpenAppointment != null)
                {
                    _BarButtonItemOpenAppointment.ItemClick -= BarButtonItemOpenAppointment_ItemClick;
                }

                _BarButtonItemOpenAppointment = value;
                if (_BarButtonItemOpenAppointment != null)
                {
                    _BarButtonItemOpenAppointment.ItemClick += BarButtonItemOpenAppointment_ItemClick;
                }
            }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemDeleteAppointment { get; set; }
        internal virtual DevExpress.XtraBars.PopupMenu PopupMenuAppointments { get; set; }

        private void BarButtonItemOpenAppointment_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            try
            {
                if (SchedulerControl1.SelectedAppointments.Any() == true)
                {
                    var s = SchedulerControl1.SelectedAppointments.First().CustomFields[STR_EntryID]?.ToString();
                    // A blank EntryID means there is no Outlook item to open, so the user is sent
                    // to the activity button instead.
                    if (s.IsEmptyOrWhiteSpace() == true)
                    {
                        this.ShowMsgBox("Klicken Sie bitte auf Vorgang öffnen, da es sich um einen Vorgang zu handeln scheint.");
                        return;
                    }

                    Redemption.RDOMail? mail = null;

                    try
                    {
                        mail = OutlookController.GetRDOItem(s);
                        mail.Display();
                    }
                    catch (Exception ex)
                    {
                        ex.Show();
                    }
                    finally
                    {
                        // Runs whether Display succeeds or throws, so the COM reference is always
                        // handed back.
                        OutlookExtension.ReleaseCom(ref mail);
                    }
                }
            }
            catch (Exception ex)
            {
                ex.Show();
            }
        }

        private void SchedulerControl1_PopupMenuShowing(object sender, DevExpress.XtraScheduler.PopupMenuShowingEventArgs e)
        {
            // Clearing the scheduler's items suppresses its built-in menu; the custom popup below
            // takes its place.
            e.Menu.Items.Clear();

            // The delete item is hidden every time this menu opens.
            BarButtonItemDeleteAppointment.Visibility = DevExpress.XtraBars.BarItemVisibility.Never;

            try
            {
                // First throws when nothing is selected; the empty catch then simply leaves the
                // popup unshown.
                var entryId = SchedulerControl1.SelectedAppointments.First().CustomFields[STR_EntryID]?.ToString();
                var oiTaskId = SchedulerControl1.SelectedAppointments.First().CustomFields[STR_OITaskID]?.ToString();

                BarButtonItemOpenActivity.Enabled = oiTaskId.IsNotEmptyOrWhiteSpace();
                BarButtonItemOpenAppointment.Enabled = entryId.IsNotEmptyOrWhiteSpace();

                if (entryId.IsNotEmptyOrWhiteSpace() == true || oiTaskId.IsNotEmptyOrWhiteSpace() == true)
                {
                    PopupMenuAppointments.ShowPopup(Cursor.Position);
                }
            }
            catch
            {
            }
        }

        private void BarEditItemSetDuration_EditValueChanged(object sender, EventArgs e)
        {
            try
            {
                if (!addingActivityAppointment)
                {
                    // A null editor value becomes a zero duration; a value that is not a TimeSpan
                    // makes the cast throw, which is shown to the user.
                    activityAppointment.Duration = (TimeSpan?)BarEditItemSetDuration.EditValue ?? default(TimeSpan);
                }
            }
            catch (Exception ex)
            {
                ex.Show();
            }
        }
    }
}
