// Stand-in for Outlook's and Redemption's folder picker (NameSpace.PickFolder, RDOSession.PickFolder) over
// the shared file mail store: the folder that MAILSTORE_PICKFOLDER names (a folder path such as
// \\Elledex\Kontakte, answered without a window), else a small window listing the store's folders.
// Returns null when the user cancels.
using System;
using System.Linq;
using System.Windows.Forms;

namespace MailStore
{
    public static partial class Store
    {
        public static StoreFolder PickFolder()
        {
            var path = Environment.GetEnvironmentVariable("MAILSTORE_PICKFOLDER");
            if (!string.IsNullOrEmpty(path)) return FindFolderByPath(path);
            var folders = AllFolders().ToList();
            using (var form = new Form { Text = "Ordner auswählen", Width = 400, Height = 320 })
            {
                var list = new ListBox { Dock = DockStyle.Fill };
                list.Items.AddRange(folders.Select(f => (object)f.FolderPath).ToArray());
                var ok = new Button { Text = "OK", Dock = DockStyle.Bottom, DialogResult = DialogResult.OK };
                list.DoubleClick += (s, e) => form.DialogResult = DialogResult.OK;
                form.Controls.Add(list);
                form.Controls.Add(ok);
                form.AcceptButton = ok;
                if (form.ShowDialog() != DialogResult.OK || list.SelectedIndex < 0) return null;
                return folders[list.SelectedIndex];
            }
        }
    }
}
