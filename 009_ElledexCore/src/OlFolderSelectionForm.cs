using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraSplashScreen;
using OLFolderConfig = Elledex.Core.Configuration.Config.OutlookConfig.OLFolderConfig;

namespace Elledex.Core
{
    /// <summary>
    /// The choice of a configured Outlook folder of one kind, for a new contact, activity or
    /// appointment: with one folder (or createInMainFolder) the first is taken without asking, a
    /// given folder path picks its folder, else the user picks one from the list (the first
    /// folder on top and preselected, the rest by path). The C# callers' form of App's frmOlFolders.
    /// </summary>
    public class OlFolderSelectionForm : Form
    {
        /// <summary>The kind of folder; its value is OLFolderConfig.FolderType.</summary>
        public enum OlFolderType
        {
            Store = 0,
            Appointment = 1,
            Contact = 2,
            Task = 3,
            ContactFolders = Contact,
            TaskFolders = Task
        }

        private readonly TreeView treeView = new TreeView { Dock = DockStyle.Fill, HideSelection = false };
        private readonly Button buttonOK = new Button { Text = "OK", DialogResult = DialogResult.OK, Dock = DockStyle.Right };
        private readonly Button buttonCancel = new Button { Text = "Abbrechen", DialogResult = DialogResult.Cancel, Dock = DockStyle.Right };

        public OlFolderSelectionForm()
        {
            Text = "Ordnerauswahl - {0}";
            Width = 420;
            Height = 360;
            StartPosition = FormStartPosition.CenterParent;
            var buttons = new Panel { Dock = DockStyle.Bottom, Height = 30 };
            buttons.Controls.Add(buttonOK);
            buttons.Controls.Add(buttonCancel);
            Controls.Add(treeView);
            Controls.Add(buttons);
            AcceptButton = buttonOK;
            CancelButton = buttonCancel;
            treeView.Nodes.Add("Ordner");
            treeView.DoubleClick += (s, e) => { DialogResult = DialogResult.OK; Close(); };
            // The dialog stays open until a folder (a node with a Tag) is chosen, unless it is cancelled.
            FormClosing += (s, e) => e.Cancel = DialogResult == DialogResult.OK && !(treeView.SelectedNode?.Tag is OLFolderConfig);
            Shown += (s, e) => SplashScreenManager.Default?.SendCommand(ProgressWaitForm.WaitFormCommand.ChangeTopLevel, false);
            FormClosed += (s, e) => SplashScreenManager.Default?.SendCommand(ProgressWaitForm.WaitFormCommand.ChangeTopLevel, true);
        }

        /// <summary>The folder the user chose.</summary>
        public OLFolderConfig ElledexFolder => treeView.SelectedNode?.Tag as OLFolderConfig;

        public DialogResult ShowDialog(IEnumerable<OLFolderConfig> folders)
        {
            void AddNode(OLFolderConfig folder) =>
                treeView.Nodes[0].Nodes.Add(new TreeNode(string.Join("\\", (folder.FolderPath ?? "").Split(new[] { '\\' }, StringSplitOptions.RemoveEmptyEntries).Take(2))) { Tag = folder });
            var first = folders.First();
            AddNode(first);
            foreach (var folder in folders.Skip(1).OrderBy(f => f.FolderPath))
                AddNode(folder);
            treeView.ExpandAll();
            treeView.SelectedNode = treeView.Nodes[0].Nodes[0];
            switch (first.FolderType)
            {
                case 1: Text = string.Format(Text, "Termine"); break;
                case 2: Text = string.Format(Text, "Adressen"); break;
                case 3: Text = string.Format(Text, "Vorgänge"); break;
            }
            return ShowDialog();
        }

        public static OLFolderConfig ShowOlFolderSelectionForm(OlFolderType olFolderType, bool createInMainFolder = false, string folderPath = "")
        {
            try
            {
                // Archive folders are left out, and folders with the same EntryID are listed once.
                var olFolders = Common.OIConfig.Outlook.GetAllFolders()
                    .Where(f => !(f.HideArchiv || f.IsArchiv) && f.FolderType == (int)olFolderType)
                    .GroupBy(f => f.EntryID).Select(g => g.First()).ToList();
                if (olFolders.Count == 0) return null;
                if (createInMainFolder || olFolders.Count == 1)
                    return olFolders[0];
                if (!string.IsNullOrEmpty(folderPath))
                {
                    var found = olFolders.FirstOrDefault(f => string.Equals(f.FolderPath, folderPath, StringComparison.OrdinalIgnoreCase));
                    if (found != null) return found;
                }
                using (var dialog = new OlFolderSelectionForm())
                    return dialog.ShowDialog(olFolders) == DialogResult.Cancel ? null : dialog.ElledexFolder;
            }
            catch (Exception ex)
            {
                ex.Show();
            }
            return null;
        }
    }
}
