/*
 * Takes over the report designer's save commands and routes each one to a save-as dialog. The
 * dialog starts in Savedir, which falls back to Common.LocalReportsPath when blank, and suggests
 * the report's Bookmark with a .repx extension as the file name. Only a confirmed dialog writes
 * the layout and sets the panel's state to Saved.
 */
using System.IO;
using System.Windows.Forms;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraReports.UserDesigner;
using Elledex.Core;

namespace Elledex.Forms;

public partial class ReportDesignerForm : RibbonForm
{
    public partial class SaveCommandHandler : ICommandHandler
    {
        public SaveCommandHandler(XRDesignPanel panel)
        {
            this.panel = panel;
        }

        /// <summary>
        /// SaveFile also lands here, so every save prompts for a path. For example, Savedir "C:\R"
        /// and Bookmark "Sales" suggest "C:\R\Sales.repx".
        /// </summary>
        private void SaveAs()
        {
            if (string.IsNullOrWhiteSpace(Savedir))
            {
                Savedir = Common.LocalReportsPath;
            }

            var saveFileDialog = XRDesignPanel.CreateSaveFileDialog(panel.Report, Path.Combine(Savedir, panel.Report.Bookmark) + ".repx");
            try
            {
                // Cancelling writes nothing and leaves ReportState as it was.
                if (saveFileDialog.ShowDialog() == DialogResult.OK)
                {
                    panel.Report.SaveLayout(saveFileDialog.FileName);
                    panel.ReportState = ReportState.Saved;
                }
            }
            finally
            {
                saveFileDialog?.Dispose();
            }
        }

        /// <summary>
        /// useNextHandler is never assigned, so the caller's value passes through unchanged.
        /// </summary>
        public bool CanHandleCommand(ReportCommand command, ref bool useNextHandler)
        {
            switch (command)
            {
                case ReportCommand.SaveFile:
                case ReportCommand.SaveFileAs:
                case ReportCommand.SaveAll:
                    return true;
                default:
                    // Other commands, OpenFile among them, are left to the designer's own handling.
                    return false;
            }
        }

        public void HandleCommand(ReportCommand command, object[] args)
        {
            // This local only fills the ref parameter, and its value is discarded afterwards.
            bool useNextHandler = false;
            if (CanHandleCommand(command, ref useNextHandler) && PGK.Extensions.ObjectExtensions.EqualsAny(command, ReportCommand.SaveFile, ReportCommand.SaveFileAs, ReportCommand.SaveAll))
            {
                SaveAs();
            }
        }
    }
}
