/*
 * Opens a status form and runs an Importer over the given folder on a background task. Each status
 * the importer raises is appended as a line to the memo through RunInUIThread. When the task
 * finishes, the importer is disposed and one last line is added: either the failure message or
 * "Fertig". The form is returned while the import may still be running.
 */
using System.Threading.Tasks;
using System.Windows.Forms;
using DevExpress.XtraEditors;
using Elledex.Core;

namespace Elledex.Forms
{
    /// <summary>Runs the mail import profiles over a folder and shows what the importer reports.</summary>
    public class ElledexImportForm : XtraForm
    {
        private readonly MemoEdit MemoEditStatus = new MemoEdit { Dock = DockStyle.Fill };

        public ElledexImportForm()
        {
            Text = "Elledex Import";
            Controls.Add(MemoEditStatus);
            ClientSize = new System.Drawing.Size(600, 400);
        }

        public static ElledexImportForm ShowElledexImport(string folderPath)
        {
            var form = new ElledexImportForm();
            form.Show();
            var importer = new Importer();
            // Status events may be raised off the UI thread, so the memo is changed only inside
            // RunInUIThread.
            importer.NewStatusEvent += status => form.RunInUIThread(() => form.MemoEditStatus.Text += status + System.Environment.NewLine);
            // ContinueWith runs whether the import succeeded or threw. A faulted task's Exception
            // wraps the error, so its InnerException gives the message.
            Task.Run(() => importer.StartImport(folderPath)).ContinueWith(t => { importer.Dispose(); form.RunInUIThread(() => form.MemoEditStatus.Text += (t.Exception?.InnerException?.Message ?? "Fertig") + System.Environment.NewLine); });
            return form;
        }
    }
}
