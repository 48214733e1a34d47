/*
 * Builds status mails for an activity. A DevExpress report from GetReport is written to a
 * temporary HTML file, read back as the mail body, and the file is deleted; the attachment paths
 * from the options are added to the mail. CreateStatusMail and its async twin CreateStatusMailAsyc
 * then fill in the recipient, importance, type, task id and a subject chosen by the mail type, and
 * pass the four status types to MailItemController.SaveStatusMail. ExportToHtml and ExportToRtf
 * render a report to a temp file and store its path on the activity's entries. The mail builders
 * and both exporters catch exceptions and return null.
 */
using System;
using System.IO;
using System.Threading.Tasks;
using DevExpress.XtraReports.UI;
using Elledex.Core.Items;
using Elledex.Printing;


namespace Elledex.Core
{
    public static partial class ActivityExtension
    {
        /// <summary>
        /// The activity's status report (GetReport with the filter and report file) as HTML for a
        /// status mail's body; the files the options attach go onto the mail.
        /// </summary>
        public static string GetStatusReportAsHTMLString(this ActivityItem activity, ref MailItem entity, MailWorkerItem options, string filter = "", string reportFileName = "")
        {
            // Attachments come only from the options. With null options or a null list nothing is
            // added, but the report is still built. Paths are appended, so a second call on the
            // same mail lists them twice.
            if (options?.Attachments != null)
                entity.Attachments.AddRange(System.Linq.Enumerable.Select(options.Attachments, a => a.Path));

            using (var report = GetReport(activity, filter, reportFileName: reportFileName))
            {
                CreateDocumentSafely(report);
                // GetTempFileName creates an empty file with a unique name, and the export writes
                // into it.
                string htmlPath = Path.GetTempFileName();
                try
                {
                    report.ExportToHtml(htmlPath);
                    // The text is read before the finally block runs, so the returned string is
                    // kept after the file is deleted.
                    return File.ReadAllText(htmlPath);
                }
                finally
                {
                    File.Delete(htmlPath);
                }
            }
        }

        /// <summary>
        /// Async wrapper used by CreateStatusMailAsyc. It runs the synchronous method on a
        /// thread-pool thread, with filter and report file name left at their defaults.
        /// </summary>
        public static Task<string> GetStatusReportAsHTMLStringAsync(ActivityItem activity, MailItem entity, MailWorkerItem options) =>
            Task.Run(() => GetStatusReportAsHTMLString(activity, ref entity, options));

        /// <summary>
        /// Unlike the RTF export, this is not an extension method and it takes a filter. It returns
        /// the HTML path, or null when GetReport yields no report or any step throws.
        /// </summary>
        public static string ExportToHtml(ActivityItem obj, string filter = "")
        {
            string htmlPath = null;
            try
            {
                using (var report = GetReport(obj, filter, false, false)) 
                {
                    if (report.IsNotNull())
                    {
                        CreateDocumentSafely(report);

                        htmlPath = Path.GetTempFileName();
                        // The temp name goes through GetUniqueFilePath, and the path that call
                        // returns is the one that is written and stored.
                        htmlPath = Documents.GetUniqueFilePath(htmlPath);

                        report.ExportToHtml(htmlPath);

                        // The path is recorded on the entries only after the export call has
                        // returned.
                        obj.ActivityEntries.ExportPathHtml = htmlPath;
                    }
                }
            }
            catch (Exception ex)
            {
                // Errors here are passed to Show, while the RTF export passes them to Save; both
                // then return null.
                MiscellaneousExtension.Show(ex);
                htmlPath = null;
            }

            return htmlPath;
        }

        public static string ExportToRtf(this ActivityItem obj, bool testReport = false)
        {
            string rtfPath = null;
            try
            {               
                using (var report = GetReport(obj, "", true, testReport))
                {
                    if (report.IsNotNull())
                    {
                        CreateDocumentSafely(report);

                        rtfPath = Path.GetTempFileName();
                        rtfPath = Documents.GetUniqueFilePath(rtfPath);

                        // Page-by-page mode writes all pages into one RTF file, which matches the
                        // single path that is returned.
                        report.ExportOptions.Rtf.ExportMode = DevExpress.XtraPrinting.RtfExportMode.SingleFilePageByPage;
                        report.ExportToRtf(rtfPath);

                        obj.ActivityEntries.ExportPathRtf = rtfPath;
                    }
                }       
            }
            catch (Exception ex)
            {
                MiscellaneousExtension.Save(ex);
                rtfPath = null;
            }
         
            return rtfPath;
        }


        /// <summary>
        /// Same steps as CreateStatusMail, but with no filter, and the report is rendered off the
        /// calling thread. It returns null for MailType None or on any exception; null options also
        /// end there, because options.MailType is read inside the try.
        /// </summary>
        public static async Task<MailItem> CreateStatusMailAsyc(ActivityItem activity, MailWorkerItem options)
        {         
            var entity = new MailItem();

            try
            {
                var mailType = options.MailType;

                if (mailType == MailItem.MailType.None)
                    return null;         

                // To starts as options.SendTo. The Complete, DocumentAdd, SetMyWork and
                // ResetMyWork paths below may replace it.
                entity.To = options.SendTo;
                entity.Importance = activity.Importance;
                entity.Type = mailType;

                entity.HtmlBody = await GetStatusReportAsHTMLStringAsync(activity, entity, options);

                entity.OITaskID = activity.OITaskID;    // nötig

                // If Subject is "Drucker" and GetTextIndex yields "42", txt is "[Drucker] 42" and
                // a complete mail gets "Elledex erledigt: [Drucker] 42".
                string txt = string.Format("[{0}] {1}", activity.Subject, activity.Index.GetTextIndex());
                // For a completed activity the subject is set here. The NewEntry,
                // NoMoreReponsibility and Update cases pass this subject as the receiver of
                // IfEmpty. The Complete, info and default cases overwrite it.
                if (activity.Complete)      // bei erledigt ist der Betreff immer angepasst
                    entity.Subject = string.Format("{0} {1}", "Elledex erledigt:", txt);

                switch (mailType)
                {
                    case MailItem.MailType.Complete:
                        entity.Subject = string.Format("{0} {1}", "Elledex erledigt:", txt);
                        // The early return skips the recipient switch and SaveStatusMail, so this
                        // mail is not saved. If the user lookup throws, the catch returns null
                        // instead.
                        if (Common.MDB.GetUserFromName(activity.OICreator).Inactiv)   // inaktiv
                        {
                            entity.To = ""; // '' markiert einen Fehler
                            return entity;  // nicht senden
                        }
                        break;

                    case MailItem.MailType.NewEntry:
                        entity.Subject = entity.Subject.IfEmpty(string.Format("{0} {1}", "Elledex zuständig:", txt));
                        break;

                    case MailItem.MailType.NoMoreReponsibility:
                        entity.Subject = entity.Subject.IfEmpty(string.Format("{0} {1}", "Elledex nicht mehr zuständig:", txt));
                        break;

                    case MailItem.MailType.Update:
                        entity.Subject = entity.Subject.IfEmpty(string.Format("{0} {1}", "Elledex aktualisiert:", txt));
                        break;

                    case MailItem.MailType.DocumentAdd:
                    case MailItem.MailType.SetAttnd:
                    case MailItem.MailType.SetMyWork:
                    case MailItem.MailType.ResetMyWork:
                        entity.Subject = string.Format("{0} {1}", "Elledex Info:", txt);
                        break;                                                           
                    default:
                        // Any other type gets the bare activity subject, with no prefix and no
                        // index text, even for a completed activity.
                        entity.Subject = activity.Subject;
                        break;
                };

                switch (mailType)
                {
                    case MailItem.MailType.DocumentAdd:
                        // DocumentAdd keeps the given recipients and passes the internal
                        // distribution string as the IfEmptyOrWhiteSpace fallback.
                        entity.To = entity.To.IfEmptyOrWhiteSpace(activity.VerteilerInternString);
                        break;

                    case MailItem.MailType.SetMyWork:
                        // SetMyWork sends to the creator. The looked-up user's EMail is used, with
                        // the creator's name as the IfEmpty fallback, and options.SendTo is
                        // discarded.
                        entity.To = Common.MDB.GetUserFromName(activity.OICreator).EMail.IfEmpty(activity.OICreator);
                        break;

                    case MailItem.MailType.ResetMyWork:
                        // ResetMyWork does the same for VorgangZustaendig instead of the creator.
                        entity.To = Common.MDB.GetUserFromName(activity.VorgangZustaendig).EMail.IfEmpty(activity.VorgangZustaendig);
                        break;
                }

                // Only these four types are stored through SaveStatusMail. DocumentAdd, SetAttnd,
                // SetMyWork, ResetMyWork and any default type are returned without being saved.
                switch (mailType)
                {
                    case MailItem.MailType.Complete:
                    case MailItem.MailType.NewEntry:
                    case MailItem.MailType.NoMoreReponsibility:
                    case MailItem.MailType.Update:
                        MailItemController.SaveStatusMail(entity);
                        break;
                }
            }
            catch (Exception ex) 
            {
                MiscellaneousExtension.Save(ex);
                return null;
            }
            return entity;
        }

        /// <summary>
        /// Synchronous builder that also takes a report filter. It follows the same order: body and
        /// attachments first, then task id, subject, recipient overrides and saving.
        /// </summary>
        public static MailItem CreateStatusMail(this ActivityItem activity, MailWorkerItem options, string filter = "")
        {
            var entity = new MailItem();

            try
            {
                var mailType = options.MailType;

                if (mailType == MailItem.MailType.None)
                    return null;

                entity.To = options.SendTo;
                entity.Importance = activity.Importance;
                entity.Type = mailType;

                // Passing the mail by ref lets the report step add the option attachments to this
                // mail before it is returned.
                entity.HtmlBody = GetStatusReportAsHTMLString(activity, ref entity, options, filter);

                entity.OITaskID = activity.OITaskID;    // nötig

                string txt = string.Format("[{0}] {1}", activity.Subject, activity.Index.GetTextIndex());
                if (activity.Complete)      // bei erledigt ist der Betreff immer angepasst
                    entity.Subject = string.Format("{0} {1}", "Elledex erledigt:", txt);

                switch (mailType)
                {
                    case MailItem.MailType.Complete:
                        entity.Subject = string.Format("{0} {1}", "Elledex erledigt:", txt);
                        // An inactive creator yields a completed mail with an empty To that is
                        // neither redirected nor saved.
                        if (Common.MDB.GetUserFromName(activity.OICreator).Inactiv)   // inaktiv
                        {
                            entity.To = ""; // '' markiert einen Fehler
                            return entity;  // nicht senden
                        }
                        break;

                    case MailItem.MailType.NewEntry:
                        entity.Subject = entity.Subject.IfEmpty(string.Format("{0} {1}", "Elledex zuständig:", txt));
                        break;

                    case MailItem.MailType.NoMoreReponsibility:
                        entity.Subject = entity.Subject.IfEmpty(string.Format("{0} {1}", "Elledex nicht mehr zuständig:", txt));
                        break;

                    case MailItem.MailType.Update:
                        entity.Subject = entity.Subject.IfEmpty(string.Format("{0} {1}", "Elledex aktualisiert:", txt));
                        break;

                    case MailItem.MailType.DocumentAdd:
                    case MailItem.MailType.SetAttnd:
                    case MailItem.MailType.SetMyWork:
                    case MailItem.MailType.ResetMyWork:
                        entity.Subject = string.Format("{0} {1}", "Elledex Info:", txt);
                        break;                                                           
                    default:
                        entity.Subject = activity.Subject;
                        break;
                };

                switch (mailType)
                {
                    case MailItem.MailType.DocumentAdd:
                        entity.To = entity.To.IfEmptyOrWhiteSpace(activity.VerteilerInternString);
                        break;

                    case MailItem.MailType.SetMyWork:
                        entity.To = Common.MDB.GetUserFromName(activity.OICreator).EMail.IfEmpty(activity.OICreator);
                        break;

                    case MailItem.MailType.ResetMyWork:
                        entity.To = Common.MDB.GetUserFromName(activity.VorgangZustaendig).EMail.IfEmpty(activity.VorgangZustaendig);
                        break;
                }

                // A failure inside SaveStatusMail is caught below, and then null is returned even
                // though the mail was fully built.
                switch (mailType)
                {
                    case MailItem.MailType.Complete:
                    case MailItem.MailType.NewEntry:
                    case MailItem.MailType.NoMoreReponsibility:
                    case MailItem.MailType.Update:
                        MailItemController.SaveStatusMail(entity);
                        break;
                }
            }
            catch (Exception ex) 
            {
                MiscellaneousExtension.Save(ex);
                return null;
            }
            return entity;
        }
    }
}
