/*
 * Both constructors run InitializeComponent, and the parameterized one also decides whether the
 * download starts by itself when the form is first shown. StartDownload, reached from the Shown
 * event or the update button, hands the file to a WebClient. Its completion handler either
 * re-enables the button after an error or launches msiexec and closes the form. Cancel aborts a
 * running download before closing.
 */
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.ComponentModel;
using System.Diagnostics;
using System.IO;
using System.Net;
using System.Windows.Forms;

namespace Elledex.Updater
{
    // Shows the new version and its changes, downloads the setup from Updater.URLUpdateSetup and starts it
    // with the Windows Installer. Without asking (or when the installed version is critical) it does so at once.
    public partial class frmUpdater : Form
    {
        private readonly bool _withoutAsking;
        private WebClient _client;
        private string _setupFile;

        public frmUpdater()
        {
            InitializeComponent();
        }

        public frmUpdater(string currentVersion, string newVersionWithDate, bool withoutAsking, string urlUpdateTxt, string updateTxt) : this()
        {
            // Computed once here and only read in frmUpdater_Shown; a critical installed version
            // forces the automatic path even when the caller asked for confirmation.
            _withoutAsking = withoutAsking || Updater.CriticalVersionInstalled;
            lblInfo.Text = string.Format("{0}{1}{1}Installierte Version: {2}{1}Neue Version: {3}{1}Änderungen: {4}",
                Updater.UpgradeableVersionInstalled ? "Eine neue Hauptversion von Outlook Elledex ist verfügbar." : "Eine neue Version von Outlook Elledex ist verfügbar.",
                Environment.NewLine, currentVersion, newVersionWithDate, urlUpdateTxt);
            txtUpdate.Text = updateTxt;
        }

        private void frmUpdater_Shown(object sender, EventArgs e)
        {
            if (_withoutAsking)
                StartDownload();
        }

        private void btnUpdate_Click(object sender, EventArgs e)
        {
            StartDownload();
        }

        private void btnCancel_Click(object sender, EventArgs e)
        {
            if (_client != null)
                _client.CancelAsync();
            Close();
        }

        private void StartDownload()
        {
            // Stays disabled unless the download fails, so the button cannot start another
            // download while one runs; a successful download closes the form.
            btnUpdate.Enabled = false;
            var url = new Uri(Conversions.ToString(Updater.URLUpdateSetup));
            // The setup goes into the temp folder under the last segment of the URL path, e.g. a
            // URL ending in /setup.msi gives setup.msi in the temp folder.
            _setupFile = Path.Combine(Path.GetTempPath(), Path.GetFileName(url.LocalPath));
            _client = new WebClient();
            _client.DownloadProgressChanged += (s, e) => progressBar.Value = e.ProgressPercentage;
            _client.DownloadFileCompleted += Client_DownloadFileCompleted;
            _client.DownloadFileAsync(url, _setupFile);
        }

        private void Client_DownloadFileCompleted(object sender, AsyncCompletedEventArgs e)
        {
            _client.Dispose();
            _client = null;
            // A cancel from btnCancel_Click ends here without a message, since the form is already
            // closing.
            if (e.Cancelled)
                return;
            if (e.Error != null)
            {
                Interaction.MsgBox(string.Format("Download fehlgeschlagen!{0}{0}{1}", Constants.vbCrLf, e.Error.Message), MsgBoxStyle.Critical);
                btnUpdate.Enabled = true;
                return;
            }
            progressBar.Value = progressBar.Maximum;
            try
            {
                Process.Start("msiexec", string.Format("/i \"{0}\"", _setupFile));
            }
            catch (Exception ex)
            {
                Interaction.MsgBox(string.Format("Setup konnte nicht gestartet werden!{0}{0}{1}", Constants.vbCrLf, ex.Message), MsgBoxStyle.Critical);
            }
            Close();
        }
    }
}
