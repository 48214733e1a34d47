using System.Windows.Forms;
using DevExpress.XtraEditors;

namespace Elledex.Forms
{
    /// <summary>A small window with a progress bar and a message line for the views' long runs.</summary>
    public class ProgressForm : XtraForm
    {
        internal ProgressBarControl ProgressBarControl1 = new ProgressBarControl { Dock = DockStyle.Top };
        internal LabelControl LabelControlMessage = new LabelControl { Dock = DockStyle.Fill };

        public ProgressForm()
        {
            Controls.Add(LabelControlMessage);
            Controls.Add(ProgressBarControl1);
            ClientSize = new System.Drawing.Size(400, 80);
            FormBorderStyle = FormBorderStyle.FixedToolWindow;
        }

        /// <summary>Shows a message under the bar; a system message is set apart by its text only.</summary>
        public void SetMessage(string message, LogicalOperationCodes code)
        {
            LabelControlMessage.Text = message;
        }
    }

    /// <summary>The kinds of message the progress window shows.</summary>
    public enum LogicalOperationCodes
    {
        SystemMessage
    }
}
