/*
 * Extension helpers for activity items. Two methods move an activity between completed and
 * not-completed by setting its status, completion date, flags and percentage; they change the
 * passed object but do not save it. A third builds a mail work item from the activity and passes
 * it to a mail sender. A fourth fetches an appointment log asynchronously and reports it under the
 * activity's foreign ID.
 */
using PostSharp.Patterns.Diagnostics;
using System;
using System.Collections.Generic;
using System.Linq;
using Microsoft.VisualBasic;
using PGK.Extensions;
using Activity = Elledex.Core.Items.ActivityItem;
using TaskStatus = Elledex.Core.Items.OutlookTaskStatus;
using Outlook = Elledex.Core.Common.Outlook;
using static Elledex.Core.APIOI;
using Elledex.Core.Items;

namespace Elledex.Core
{
    #region ActivityExtension

    public static partial class ActivityExtension
    {
        [Log()]
        public static void SetStatusUnComplete(Activity obj)
        {
            try
            {
                // A not-started activity drops to 0 percent, so the later 100 check cannot match.
                // Otherwise a 100 percent value becomes 75 (in progress with 100 gives 75), and
                // other values such as 40 stay as they are.
                if ((TaskStatus)obj.Status.OutlookStatus == TaskStatus.NotStarted)
                {
                    obj.PercentComplete = 0;
                }

                // DateTime.MinValue stands for "no completion date".
                obj.DateCompleted = DateTime.MinValue;
                obj.Complete = false;
                obj.HasCompleted = false;
                if (obj.PercentComplete == 100.0D)
                {
                    obj.PercentComplete = 75;
                }
            }
            catch (Exception ex)
            {
                throw;
            }
        }

        [Log()]
        public static void SetStatusComplete(Activity obj)
        {
            try
            {
                // The status lookup runs only when the activity is not already completed.
                if ((TaskStatus)obj.Status.OutlookStatus != TaskStatus.Completed)
                    obj.Status = Common.MDB.GetOutlookTaskStatus(TaskStatus.Completed);
                // An existing completion date is kept only if its year lies in the 2000 to 3000
                // range and it is not earlier than the start date. A null completion date becomes
                // ticks 0, which is year 1, so it is replaced with now. A null start date becomes
                // ticks 1.
                if (
                    !obj.DateCompleted.IfNull(new DateTime(0)).Year.IsBetween(2000, 3000) ||
                    DateTime.Compare((DateTime)obj.DateCompleted.IfNull(new DateTime(0)),
                        (DateTime)(obj.StartDate.IfNull(new DateTime(1)))) < 0)

                    obj.DateCompleted = DateAndTime.Now;
                obj.HasCompleted = true;
                obj.Complete = true;
                obj.PercentComplete = 100;
            }
            catch (Exception ex)
            {
                throw;
            }
        }

        [Log()]
        public static bool CreateMailWithOutIndexDialog(this Activity obj, string subjectPräfix = null,
            string bodyToAdd = "anbei erhalten Sie die gewünschten Unterlagen.", string[] attachments = null,
            string[] oitaskids = null, bool showEmail = false)
        {
            bool retVal;
            try
            {
                if (obj.IsNull())
                {
                    retVal = false;
                }
                else
                {
                    bool nonAsyncRetVal = true;
                    try
                    {
                        var item = new MailWorkerItem
                        {
                            MailType = MailItem.MailType.ContactMailFolderSettings,
                            Activity = obj,
                            SetLetterTitle = true
                        };
                        // A null oitaskids gives a null count, the comparison is false, and
                        // ActivityIDs is left untouched.
                        if (oitaskids?.Count() > 0)
                        {
                            item.ActivityIDs = new List<string>();
                            item.ActivityIDs.AddRange(oitaskids);
                        }
                        if (attachments != null)
                        {
                            attachments.ForEach(s => item.AddAttachment(s));
                        }
                        item.FileNameOptions = Documents.FileNameOptions.Create(obj, DateTime.Now);
                        // The sender receives the inverse of showEmail as its last argument.
                        new MailSender().CreateOlMailItem(item, subjectPräfix, bodyToAdd, !showEmail);
                    }
                    catch (Exception ex)
                    {
                        // Failures while building or sending the mail are saved through ex.Save
                        // and returned as false instead of thrown. A null activity also returns
                        // false.
                        nonAsyncRetVal = false;
                        ex.Save("");
                    }
                    retVal = nonAsyncRetVal;
                }

                return retVal;
            }
            catch (Exception ex)
            {
                throw;
            }
        }

        /// <summary>
        /// Being async void, callers cannot await this method or see its outcome. Any exception,
        /// including one from the awaited lookup, ends in the empty catch.
        /// </summary>
        [Log()]
        public static async void CreateAppointmentReport(this Activity obj, string eid, bool force = false)
        {
            try
            {
                if (obj.IsNull())
                    return;
                // A true result from this check skips the report unless force is set.
                if (force == false && Common.DataLayer.SQLStatements.CheckIfMeetingToReport(eid))
                    return;
                // The log is looked up by eid and the activity's OIChangedTime. A null result ends
                // the method without reporting.
                var log = await Common.Outlook.GetAppointmentLogInfoByEIDAsync(eid, obj.OIChangedTime);
                if (log.IsNull())
                    return;
                Outlook.ReportMeetingLog(obj.ForeignID, text: log.MessageSubject, html: log.Html);
            }
            catch (Exception ex)
            {
            }
        }
    }

    #endregion ActivityExtension
}
