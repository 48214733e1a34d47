// Stand-in for Redemption's RDO library: the members 017 AlroNex calls (GetRDOObjectFromOutlookObject: RDOObjectOfItem.cs).
// The file store has one user, so another user's shared folder is the store's own default folder; the address
// book dialog takes names as text.
using System.Collections.Generic;
using System.Windows.Forms;
using MailStore;

namespace Redemption
{
    public partial class RDOSession
    {
        public RDOFolder GetSharedDefaultFolder(object recipient, rdoDefaultFolders folderType) => GetDefaultFolder(folderType);

        public RDOSelectNamesDialog GetSelectNamesDialog() => new RDOSelectNamesDialog();
    }

    public partial class RDOFolder
    {
        /// <summary>The folder's path as Outlook writes it (\\Store\Folder).</summary>
        public string GetFolderPath() => FolderPath;
    }

    public partial class RDORecipient
    {
        public string EntryID => Address;
    }

    /// <summary>The address book's name picker: asks for names (separated by ';') in a small window.</summary>
    public class RDOSelectNamesDialog
    {
        public bool AllowMultipleSelection { get; set; }
        public int NumberOfRecipientSelectors { get; set; }
        public string ToLabel { get; set; }
        public List<RDORecipient> Recipients { get; } = new List<RDORecipient>();

        public bool Display(object modal = null)
        {
            using (var form = new Form { Text = ToLabel ?? "Namen", Width = 400, Height = 120 })
            {
                var box = new TextBox { Dock = DockStyle.Top };
                var ok = new Button { Text = "OK", Dock = DockStyle.Bottom, DialogResult = DialogResult.OK };
                form.Controls.Add(box);
                form.Controls.Add(ok);
                form.AcceptButton = ok;
                if (form.ShowDialog() != DialogResult.OK) return false;
                foreach (var name in box.Text.Split(';'))
                    if (name.Trim().Length > 0) Recipients.Add(new RDORecipient(name.Trim(), 1));
            }
            return Recipients.Count > 0;
        }
    }
}
