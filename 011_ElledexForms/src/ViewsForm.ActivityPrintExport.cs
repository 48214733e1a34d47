using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using DevExpress.XtraReports.UI;
using Elledex.Core;
using Elledex.Core.Items;

namespace Elledex.Forms
{
    /// <summary>
    /// Prints or exports the activities the views hand it: a report of their rows, shown for printing, or
    /// written as a PDF into the user's documents ("Vorgänge yyyy-MM-dd HHmm.pdf"). One run at a time.
    /// </summary>
    public static class ActivityPrintExportForm
    {
        static int active;

        public static bool IsPrinterExportActive => active != 0;

        /// <summary>The report of the activities with these entry IDs; print shows it, else it is saved as PDF (its path is returned).</summary>
        public static string ExportVorgaengeProcedure(IEnumerable<string> entryIDs, bool print)
        {
            if (System.Threading.Interlocked.Exchange(ref active, 1) != 0) return null;
            try
            {
                var ids = new HashSet<string>(entryIDs ?? Enumerable.Empty<string>());
                using var unitOfWork = UnitOfWorkExtensions.CreateUnitOfWork();
                var rows = unitOfWork.Query<XPOActivity>().Where(a => ids.Contains(a.EntryID)).ToList();
                var report = new XtraReport { DisplayName = "Vorgänge", DataSource = rows };
                report.CreateDocument();
                if (print)
                {
                    var owner = Common.MainForm ?? System.Windows.Forms.Application.OpenForms.Cast<System.Windows.Forms.Form>().FirstOrDefault();
                    owner?.BeginInvoke(new Action(report.ShowPreview));
                    return null;
                }
                var folder = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments);
                Directory.CreateDirectory(folder);
                var path = Path.Combine(folder, $"Vorgänge {DateTime.Now:yyyy-MM-dd HHmm}.pdf");
                report.ExportToPdf(path);
                return path;
            }
            finally
            {
                active = 0;
            }
        }
    }
}
