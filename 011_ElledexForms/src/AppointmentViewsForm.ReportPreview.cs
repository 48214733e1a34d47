using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraPrinting;
using DevExpress.XtraReports.UI;
using DevExpress.XtraSplashScreen;
using Elledex.Core;
using Elledex.Enums;

namespace Elledex.Forms
{
    /// <summary>
    /// The appointment report's preview: the report is shown; when the user confirms it, the invoice number is kept
    /// (where asked for) and the reported appointments, those of the list assigned to an activity or contact, count as
    /// billed (Abgerechnet). The list then shows what was skipped.
    /// </summary>
    public static class ReportPreviewAppointmentCtrl
    {
        /// <returns>True when the report was confirmed and its appointments marked.</returns>
        public static bool ShowReportPreview(XtraReport report, ReportGenerator.SpecialAppointmentTyp typ, ReportGenerator repGen, ReportGenerator.ReportCreationTyp creationTyp,
            bool invoiceNow, int invoiceID, IEnumerable<string> taskNumbers, IEnumerable<string> contactNumbers, Page[] printingDocument, AppointmentViewsForm owner)
        {
            SplashScreenManager.CloseForm(false);
            using (var preview = new ReportDesignerForm(report, true, taskNumbers.ConcatWith(";"), printingDocument))
            {
                if (preview.ShowDialog(owner) != DialogResult.OK)
                    return false;
            }

            if (invoiceNow && invoiceID != 0)
                AppointmentController.SetInvoiceID(invoiceID.ToString(), typ);

            var tasks = new HashSet<string>(taskNumbers.Where(t => t.IsNotEmptyOrWhiteSpace()));
            var contacts = new HashSet<string>(contactNumbers.Where(c => c.IsNotEmptyOrWhiteSpace()));
            var entryIds = owner.ReportedEntryIds(tasks, contacts);
            if (entryIds.Any())
                Elledex.Core.OutlookHelper.OutlookController.SetTerminAbrechnungsStatusAndUpdateIndex(entryIds, TerminAbrechnungsStatus.Abgerechnet.ToString(), null);
            return true;
        }
    }

    public partial class AppointmentViewsForm
    {
        /// <summary>The EntryIDs of the list's rows (as filtered) that belong to one of the activities or contacts.</summary>
        internal string[] ReportedEntryIds(ISet<string> taskIds, ISet<string> contactIds) =>
            Enumerable.Range(0, GridViewTermine.DataRowCount)
                .Where(i => taskIds.Contains(System.Convert.ToString(GridViewTermine.GetRowCellValue(i, "OITaskID")))
                         || contactIds.Contains(System.Convert.ToString(GridViewTermine.GetRowCellValue(i, "OIContactID"))))
                .Select(i => System.Convert.ToString(GridViewTermine.GetRowCellValue(i, "EntryID")))
                .Where(id => id.IsNotEmptyOrWhiteSpace())
                .ToArray();
    }
}
