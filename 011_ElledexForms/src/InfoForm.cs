/*
 * Shows a small dialog with the program name, VersionInfo and the index store kind; the OK button
 * closes it.
 */
using System.Windows.Forms;
using DevExpress.XtraEditors;
using Elledex.Core;

namespace Elledex.Forms
{
    /// <summary>Program information: the version and the kind of index store.</summary>
    public class InfoForm : XtraForm
    {
        private readonly LabelControl LabelControlInfo = new LabelControl { Dock = DockStyle.Fill };
        private readonly SimpleButton SimpleButtonOK = new SimpleButton { Text = "OK", Dock = DockStyle.Bottom, DialogResult = DialogResult.OK };

        public InfoForm()
        {
            Text = "Info";
            Controls.Add(LabelControlInfo);
            Controls.Add(SimpleButtonOK);
            AcceptButton = SimpleButtonOK;
            StartPosition = FormStartPosition.CenterScreen;
            ClientSize = new System.Drawing.Size(360, 160);
            // The text is built when the form is first shown, so VersionInfo and SQLServerStoreTyp
            // values set after construction still appear in it.
            Shown += (sender, e) => LabelControlInfo.Text = $"Outlook Elledex{System.Environment.NewLine}Version: {VersionInfo}{System.Environment.NewLine}Datenbank: {SQLServerStoreTyp}";
        }

        public string VersionInfo { get; set; }

        public Indexer.StoreKind SQLServerStoreTyp { get; set; }
    }
}
