using System;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Utils.Helpers;
using DevExpress.XtraTreeList;
using DevExpress.XtraTreeList.Nodes;
using Elledex.Core;
using PGK.Extensions;

namespace Elledex.Forms
{
    // What the form's designer shows and no piece of it handled: the info documents ticked into "Position" (the
    // order of the document), moved and removed there, the focused one in the preview, the user the document is
    // made by, and "Dokument erstellen": one PDF of the picked documents in their order.
    public partial class MultiDocForm
    {
        /// <summary>The activity whose info document the form makes: the document joins it.</summary>
        public ActivityForm ActivityForm { get => _ActivityForm; set => _ActivityForm = value; }

        /// <summary>The picked documents' files, in the order "Dokument erstellen" put them together.</summary>
        public string[] DocFilePaths => _DocFilePaths;

        /// <summary>While the ticks of the documents picked before are put back, the order stays as it is.</summary>
        private bool restoringTicks;

        protected override void OnLoad(EventArgs e)
        {
            multiDocItems ??= new FileSystemEntryCollection { ShowExtensions = true };
            TreeListSelection.DataSource = multiDocItems;
            TreeListInfoDocs.AfterCheckNode += TreeListInfoDocs_AfterCheckNode;
            TreeListInfoDocs.FocusedNodeChanged += (s, a) => LoadPreview(TreeListInfoDocs);
            TreeListSelection.FocusedNodeChanged += (s, a) => { LoadPreview(TreeListSelection); SetButtons(); };
            BarButtonItemMoveUp.ItemClick += (s, a) => MoveSelected(-1);
            BarButtonItemMoveDown.ItemClick += (s, a) => MoveSelected(1);
            BarButtonItemRemove.ItemClick += (s, a) => RemoveSelected();
            BarButtonItemCreateDokument.ItemClick += (s, a) => CreateDocument();
            _throttlePreview.Result += action => { if (!IsDisposed) BeginInvoke(action); };
            RepositoryItemComboBoxUser.Items.AddRange(Common.MDB.Users.Where(u => !u.Inactiv && u.Name.IsNotEmpty()).Select(u => u.Name).ToArray());
            BarEditItemUserSelection.EditValue = Common.Benutzer;
            Shown += (s, a) => RestoreTicks();
            base.OnLoad(e);
            SetButtons();
        }

        /// <summary>The documents picked when the form was last open are ticked again (the list is shared).</summary>
        private void RestoreTicks()
        {
            restoringTicks = true;
            try
            {
                foreach (var node in TreeListInfoDocs.GetNodeList())
                    node.Checked = multiDocItems.Any(x => x.Path == (TreeListInfoDocs.GetDataRecordByNode(node) as FileEntry)?.Path);
            }
            finally { restoringTicks = false; }
            multiDocItems.RemoveAll(x => !File.Exists(x.Path));
            ShowSelection(null);
        }

        /// <summary>A ticked document joins the end of the order, an unticked one leaves it; folders are not documents.</summary>
        private void TreeListInfoDocs_AfterCheckNode(object sender, EventArgs e)
        {
            if (restoringTicks)
                return;
            var ticked = TreeListInfoDocs.GetAllCheckedNodes().Select(n => TreeListInfoDocs.GetDataRecordByNode(n)).OfType<FileEntry>().ToList();
            multiDocItems.RemoveAll(x => !ticked.Any(t => t.Path == x.Path));
            var added = ticked.Where(t => !multiDocItems.Any(x => x.Path == t.Path)).ToList();
            multiDocItems.AddRange(added);
            ShowSelection(added.LastOrDefault() ?? SelectedItem);
        }

        private FileSystemEntry SelectedItem => TreeListSelection.GetDataRecordByNode(TreeListSelection.FocusedNode) as FileSystemEntry;

        /// <summary>Shows the order anew with the focus on the entry given.</summary>
        private void ShowSelection(FileSystemEntry focus)
        {
            TreeListSelection.RefreshDataSource();
            TreeListSelection.FocusedNode = TreeListSelection.GetNodeList().FirstOrDefault(n => TreeListSelection.GetDataRecordByNode(n) == focus);
            SetButtons();
        }

        private void SetButtons()
        {
            bool any = multiDocItems?.Count > 0, selected = SelectedItem != null;
            BarButtonItemCreateDokument.Enabled = any && !creationStarted;
            BarButtonItemMoveUp.Enabled = selected && multiDocItems.IndexOf(SelectedItem) > 0;
            BarButtonItemMoveDown.Enabled = selected && multiDocItems.IndexOf(SelectedItem) < multiDocItems.Count - 1;
            BarButtonItemRemove.Enabled = selected;
        }

        /// <summary>Moves the selected document one place earlier (-1) or later (+1) in the order.</summary>
        private void MoveSelected(int offset)
        {
            var item = SelectedItem;
            int index = item == null ? -1 : multiDocItems.IndexOf(item);
            if (index < 0 || index + offset < 0 || index + offset >= multiDocItems.Count)
                return;
            multiDocItems.RemoveAt(index);
            multiDocItems.Insert(index + offset, item);
            ShowSelection(item);
        }

        /// <summary>The selected document leaves the order, and its tick goes.</summary>
        private void RemoveSelected()
        {
            var item = SelectedItem;
            if (item == null)
                return;
            var node = TreeListInfoDocs.GetAllCheckedNodes().FirstOrDefault(n => (TreeListInfoDocs.GetDataRecordByNode(n) as FileEntry)?.Path == item.Path);
            if (node != null)
                node.Checked = false;
            multiDocItems.Remove(item);
            ShowSelection(null);
        }

        /// <summary>
        /// The focused document in the preview, once the focus has rested a moment; a text file as plain text, as the
        /// mail dialog's preview shows it.
        /// </summary>
        private void LoadPreview(TreeList treeList)
        {
            var path = (treeList.GetDataRecordByNode(treeList.FocusedNode) as FileEntry)?.Path;
            if (path == null)
                return;
            _throttlePreview?.Process(() =>
            {
                if (Path.GetExtension(path).ToLower() == ".txt")
                {
                    PreviewControl1.Unload();
                    PreviewControl1.FilePath = path;
                    PreviewControl1.LoadFromPlainText(File.ReadAllText(path));
                }
                else if (path != PreviewControl1.FilePath)
                    PreviewControl1.LoadFromFile(path);
            });
        }

        /// <summary>
        /// Puts the picked documents together, in their order, into one PDF (with page numbers) made by the chosen
        /// user: for an activity it joins the activity, otherwise it is saved where the user says.
        /// </summary>
        private void CreateDocument()
        {
            if (creationStarted || multiDocItems.Count == 0)
                return;
            string fileName = "Infodokument" + (_ContactItem != null ? " - " + _ContactItem.FileAs : "") + ".pdf";
            string target;
            if (_ActivityForm != null)
                target = Path.Combine(Path.GetTempPath(), fileName);
            else
            {
                using var dialog = new SaveFileDialog { Title = "Dokument speichern", Filter = "PDF-Dokument (*.pdf)|*.pdf", FileName = fileName, InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) };
                if (dialog.ShowDialog(this) != DialogResult.OK)
                    return;
                target = dialog.FileName;
            }
            creationStarted = true;
            SetButtons();
            try
            {
                _DocFilePaths = multiDocItems.Select(x => x.Path).ToArray();
                if (Documents.ConvertFilesToPDFAndMerge(target, _DocFilePaths) == null || !File.Exists(target))
                    return;
                using (var processor = new DevExpress.Pdf.PdfDocumentProcessor())
                {
                    processor.LoadDocument(target);
                    processor.Document.Author = Convert.ToString(BarEditItemUserSelection.EditValue);
                    processor.Document.Title = Path.GetFileNameWithoutExtension(target);
                    processor.SaveDocument(target);
                }
                _ActivityForm?.AddDocumentToActivities(target, true, Path.GetFileNameWithoutExtension(target));
                DialogResult = DialogResult.OK;
                Close();
            }
            catch (Exception ex)
            {
                ex.Show();
            }
            finally
            {
                creationStarted = false;
                if (!IsDisposed)
                    SetButtons();
            }
        }
    }
}
