// Stand-in for Outlook's explorer window (Microsoft.Office.Interop.Outlook.Explorer): Activate() shows the
// explorer's folder as a list of its items in a window; the items the user selects there are the explorer's
// Selection. Outlook is a program of its own: its window stays usable while the caller waits in a dialog
// (a modal loop here disables every other window: this one takes itself back at once), and an explorer
// shows one window, brought forward when activated again. Explorers lists the explorers whose window is open.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading;
using System.Windows.Forms;
using MailStore;

namespace Microsoft.Office.Interop.Outlook
{
    public partial class Explorer
    {
        internal static readonly List<Explorer> Shown = new List<Explorer>();
        Form window;
        ListBox list;
        List<StoreItem> items = new List<StoreItem>();

        public void Activate()
        {
            if (CurrentFolder == null) return;
            // The window lives on the thread of the caller's windows (their modal loops pump it), else on its own.
            var ui = System.Windows.Forms.Application.OpenForms.Cast<Form>().FirstOrDefault(f => f != window && f.IsHandleCreated && !f.IsDisposed);
            if (ui == null && window == null)
            {
                var thread = new Thread(() => { Show(); System.Windows.Forms.Application.Run(window); }) { IsBackground = true };
                thread.SetApartmentState(ApartmentState.STA);
                thread.Start();
            }
            else if (window != null && window.InvokeRequired) window.Invoke((Action)Show);
            else if (ui != null && ui.InvokeRequired) ui.Invoke((Action)Show);
            else Show();
        }

        /// <summary>Lists the folder's items in the window (made on first use) and brings it forward.</summary>
        void Show()
        {
            if (window == null)
            {
                window = new Form { Text = "Outlook - " + CurrentFolder.Name, Width = 500, Height = 300 };
                list = new ListBox { Dock = DockStyle.Fill, SelectionMode = SelectionMode.MultiExtended };
                window.Controls.Add(list);
                list.SelectedIndexChanged += (s, e) =>
                {
                    var selected = list.SelectedIndices.Cast<int>().Where(i => i < items.Count).Select(i => OutlookItem.Wrap(items[i])).ToList();
                    lock (Selection.items) { Selection.items.Clear(); Selection.items.AddRange(selected); }
                };
                window.EnabledChanged += (s, e) => { if (!window.Enabled) window.BeginInvoke((Action)(() => window.Enabled = true)); };
                window.FormClosed += (s, e) => { lock (Shown) Shown.Remove(this); window = null; };
                lock (Shown) Shown.Add(this);
            }
            // the folder's items as they are now; what was selected stays selected
            var wasSelected = new HashSet<string>(list.SelectedIndices.Cast<int>().Where(i => i < items.Count).Select(i => items[i].EntryID));
            items = CurrentFolder.folder.Items().ToList();
            window.Text = "Outlook - " + CurrentFolder.Name;
            list.Items.Clear();
            list.Items.AddRange(items.Select(i => (object)(i.Get("Subject", "") ?? "")).ToArray());
            for (int i = 0; i < items.Count; i++) if (wasSelected.Contains(items[i].EntryID)) list.SetSelected(i, true);
            if (!window.Visible) window.Show();
            window.Activate();
            window.BringToFront();   // raised over the caller's windows, also where no window manager does it on Activate
        }
    }

    public partial class Explorers
    {
        public int Count { get { lock (Explorer.Shown) return Explorer.Shown.Count; } }
        public System.Collections.IEnumerator GetEnumerator() { lock (Explorer.Shown) return Explorer.Shown.ToList().GetEnumerator(); }
    }
}
