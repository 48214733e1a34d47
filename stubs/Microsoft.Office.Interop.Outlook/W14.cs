// Stand-in for Outlook's explorer window (Microsoft.Office.Interop.Outlook.Explorer): Activate() shows the
// explorer's folder as a list of its items in a window on its own thread (Outlook is a program of its own,
// so the caller's dialogs don't block it); the items the user selects there are the explorer's Selection.
using System.Linq;
using System.Threading;
using System.Windows.Forms;

namespace Microsoft.Office.Interop.Outlook
{
    public partial class Explorer
    {
        Form window;

        public void Activate()
        {
            if (window != null || CurrentFolder == null) return;
            var items = CurrentFolder.folder.Items().ToList();
            window = new Form { Text = "Outlook - " + CurrentFolder.Name, Width = 500, Height = 300 };
            var list = new ListBox { Dock = DockStyle.Fill, SelectionMode = SelectionMode.MultiExtended };
            list.Items.AddRange(items.Select(i => (object)(i.Get("Subject", "") ?? "")).ToArray());
            list.SelectedIndexChanged += (s, e) =>
            {
                var selected = list.SelectedIndices.Cast<int>().Select(i => OutlookItem.Wrap(items[i])).ToList();
                lock (Selection.items) { Selection.items.Clear(); Selection.items.AddRange(selected); }
            };
            window.Controls.Add(list);
            var thread = new Thread(() => System.Windows.Forms.Application.Run(window)) { IsBackground = true };
            thread.SetApartmentState(ApartmentState.STA);
            thread.Start();
        }
    }
}
