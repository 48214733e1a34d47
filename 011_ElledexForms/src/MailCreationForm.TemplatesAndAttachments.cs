using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using DevExpress.Utils.Helpers;
using Elledex.Core;
using Elledex.Core.Items;

namespace Elledex.Forms
{
    // What MailCreationForm calls and no piece of it holds: the ribbon's attachment buttons (LoadEvents),
    // the templates picked by ticking them (or by a double click, as its caption says), the signatures'
    // expanded folders and the last preview paths.
    public partial class MailCreationForm
    {
        /// <summary>The path last previewed for each attachment row (by its data-source index).</summary>
        private readonly ConcurrentDictionary<long, string> PreviewStore = new ConcurrentDictionary<long, string>();

        private void AddSelectionAsAttachments(bool asPdf)
        {
            BarButtonItemAddAttachmentSelection(asPdf ? ActivityEntry.AttachmentType.PDF : ActivityEntry.AttachmentType.Original);
        }

        private void AddSelectionAsSharepointLinks()
        {
            BarButtonItemAddAttachmentSelection(ActivityEntry.AttachmentType.Sharepoint);
        }

        /// <summary>A ticked template joins the end of the chosen order, an unticked one leaves it.</summary>
        private void TreeListSignatures_AfterCheckNode(object sender, EventArgs e)
        {
            var ticked = TreeListSignatures.GetAllCheckedNodes().Select(n => (FileSystemEntry)TreeListSignatures.GetDataRecordByNode(n)).ToList();
            templates.RemoveAll(t => !ticked.Contains(t));
            templates.AddRange(ticked.Where(t => !templates.Contains(t)));
            TreeListSelection.RefreshDataSource();
        }

        /// <summary>"Doppelklick erstellt die Mail direkt": a template double-clicked is ticked and the mail made.</summary>
        private void TreeListSignatures_DoubleClick(object sender, EventArgs e)
        {
            var node = TreeListSignatures.FocusedNode;
            if (node == null || !File.Exists(Convert.ToString(node.GetValue("Path"))))
                return;
            node.Checked = true;
            BarButtonItemCreateNewMail.PerformClick();
        }

        private string ExpandStatusPath => Path.Combine(FormSettingsExtensions.GetFormSettingsFolderPath(false), MailCreationFormSignaturesExpandStatus);

        /// <summary>Expands the signature folders that were expanded when the dialog last closed.</summary>
        private void LoadExpandNodes()
        {
            try
            {
                if (!File.Exists(ExpandStatusPath))
                    return;
                var expanded = new List<string>();
                SerializationExtension.LoadFromFile(ref expanded, ExpandStatusPath);
                foreach (var node in TreeListSignatures.GetNodeList())
                    node.Expanded = expanded.Contains(Convert.ToString(node.GetValue("Path")));
            }
            catch (Exception ex)
            {
                ex.Save("");
            }
        }

        private void SaveExpandNodes()
        {
            try
            {
                TreeListSignatures.GetNodeList().Where(n => n.Expanded).Select(n => Convert.ToString(n.GetValue("Path"))).ToList().SaveToFile(ExpandStatusPath);
            }
            catch (Exception ex)
            {
                ex.Save("");
            }
        }
    }
}
