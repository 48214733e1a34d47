using Elledex.Core;
using PGK.Extensions;
using System;
using System.Linq;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
namespace Elledex.Forms
{
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    public partial class ContactChangerForm : DevExpress.XtraEditors.XtraForm
    {
        internal virtual DevExpress.XtraEditors.ProgressBarControl ProgressBarControl1 { get; set; }
        internal virtual DevExpress.XtraEditors.CheckEdit CheckEditTasksNotRefresh { get; set; }
        internal virtual DevExpress.XtraEditors.CheckEdit CheckEditTasksActive { get; set; }

        /// <summary>
        /// Alle Vorägnge aktualiesieren
        /// </summary>
        private void ChangeTasks(Elledex.Core.Items.ContactItem contact)
        {
            try
            {
                ProgressBarControl1.EditValue = 0;
                if (!CheckEditTasksNotRefresh.Checked)
                {
                    using (DevExpress.Xpo.UnitOfWork uw = new DevExpress.Xpo.UnitOfWork())
                    {
                        var xpActivities = new DevExpress.Xpo.XPQuery<Elledex.Core.Items.XPOActivity>(uw);
                        IQueryable<string> xpTasksEntryId;
                        if (CheckEditTasksActive.Checked)
                            xpTasksEntryId = (from task in xpActivities
                                        where task.Status !=
                                            (int)Elledex.Core.Items.OutlookTaskStatus.Complete
                                            // Prüfen ContactId oder wir Namen
                                            where (Operators.CompareString(task.OIContactID, contact.OIContactID, false) == 0) || ((Operators.CompareString(task.CompanyName, "", false) != 0) && ((Operators.CompareString(task.CompanyName, contact.CompanyName, false) == 0) && ((Operators.CompareString(task.LastName, contact.LastName, false) == 0) && (Operators.CompareString(task.FirstName, contact.FirstName, false) == 0))))
                                        select task.EntryID);
                        else
                            xpTasksEntryId = (from task in xpActivities
                                              where ((Operators.CompareString(task.OIContactID, contact.OIContactID, false) == 0) ||
                                                  ((Operators.CompareString(task.CompanyName, "", false) != 0) && ((Operators.CompareString(task.CompanyName, contact.CompanyName, false) == 0) &&
                                                  ((Operators.CompareString(task.LastName, contact.LastName, false) == 0) &&
                                                  (Operators.CompareString(task.FirstName, contact.FirstName, false) == 0)))))
                                              select task.EntryID);

                        ProgressBarControl1.Properties.Maximum = xpTasksEntryId.Count();
                        // Nach outlook Tasks zu filtern
                        foreach (var taskOLId in xpTasksEntryId)
                        {
                            var activity = Elledex.Core.OutlookHelper.OutlookController.GetActivityItemFromOlTask(taskOLId, null, true, null);
                            if (activity.IsNotNull())
                            {
                                activity.BeginEdit();
                                activity.ContactItem = contact;
                                if ((upRefreshOption == Elledex.Core.Configuration.Config.UserPageOptions.RefreshOptions.Always) && contact.UserProperties.IsNotNull())
                                {
                                    if (Operators.CompareString(Elledex.Core.Common.OIConfig.LizenzName, "Beispielhandel Nord GmbH", false) == 0)
                                    {
                                        foreach (Elledex.Core.Items.dsUserProperties.UserPropertyRow up in contact.UserProperties)
                                        {
                                            var matchingRows = activity.UserProperties.Select("Name = '{0}'".FormatWith((up.Name ?? string.Empty).Replace("'", "''")));
                                            if (matchingRows.Length > 0)
                                            {
                                                if ((!up.Name.ToLower().Contains("beleg")))
                                                    matchingRows[0]["Value"] = up.Value;
                                            }
                                        }
                                    }
                                    else
                                    {
                                        foreach (Elledex.Core.Items.dsUserProperties.UserPropertyRow up in contact.UserProperties)
                                        {
                                            var matchingRows = activity.UserProperties.Select("Name = '{0}'".FormatWith((up.Name ?? string.Empty).Replace("'", "''")));
                                            if (matchingRows.Length > 0)
                                            {
                                                if (Operators.CompareString(matchingRows[0]["Value"]?.ToString(), up.Value?.ToString(), false) != 0)
                                                    matchingRows[0]["Value"] = up.Value;
                                            }
                                        }
                                    }
                                }
                                Elledex.Core.OutlookHelper.OutlookController.SaveActivityItem(activity, true, null, true);
                                if (activity.State == Thinktecture.DataObjectModel.DataObjectStateType.Unchanged)
                                {
                                    SetStausText(" Vorgang: {0} - {1} wurde aktualisiert{2}".FormatWith(contact.LastNameAndFirstName, activity.Subject, Constants.vbCrLf));
                                    ProgressBarControl1.PerformStep();
                                }
                                else
                                {
                                    SetStausText("Vorgang: {0} - {1} konte nicht gespeichert{2}".FormatWith(contact.LastNameAndFirstName, activity.Subject, Constants.vbCrLf));
                                }
                            }
                        }

                        if (@Operators.ConditionalCompareObjectGreater(ProgressBarControl1.EditValue, 0, false))
                            SetStausText(" {0} Vorgänge von {1} wurden aktualisiert{2}".FormatWith(ProgressBarControl1.EditValue, contact.LastNameAndFirstName, Constants.vbCrLf));
                    }
                }
            }

            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                Elledex.Core.Common.ShowError(ex, true, "");
                ProjectData.ClearProjectError();
            }
        }
    }
}
