using System;
using System.Collections.Generic;
using System.Windows.Forms;
using Elledex.Core.Items;

namespace Elledex.Forms
{
    /// <summary>
    /// Asks for the name of a new entry of an address field list (ContactForm's "new" button): the
    /// entries already there stand below; picking one takes its name. OK or cancel.
    /// </summary>
    public class IndexForm : DevExpress.XtraEditors.XtraForm
    {
        private readonly TextBox TextBoxIndexValue = new TextBox { Dock = DockStyle.Top };
        private readonly ListBox ListBoxIndex = new ListBox { Dock = DockStyle.Fill, IntegralHeight = false };

        public IndexForm()
        {
            Text = "Neuer Eintrag";
            StartPosition = FormStartPosition.CenterParent;
            FormBorderStyle = FormBorderStyle.FixedDialog;
            MinimizeBox = MaximizeBox = false;
            ClientSize = new System.Drawing.Size(320, 260);
            var ok = new Button { Text = "OK", DialogResult = DialogResult.OK, Dock = DockStyle.Bottom };
            var cancel = new Button { Text = "Abbrechen", DialogResult = DialogResult.Cancel, Dock = DockStyle.Bottom };
            AcceptButton = ok;
            CancelButton = cancel;
            // The fill control is added first so that the docked top and bottom controls keep their room.
            Controls.AddRange(new Control[] { ListBoxIndex, new Label { Text = "Vorhandene Einträge:", Dock = DockStyle.Top },
                TextBoxIndexValue, new Label { Text = "Name:", Dock = DockStyle.Top }, ok, cancel });
            ListBoxIndex.SelectedIndexChanged += (s, e) => { if (ListBoxIndex.SelectedItem is MasterData.AdrField field) TextBoxIndexValue.Text = field.Name; };
            ListBoxIndex.DoubleClick += (s, e) => { if (ListBoxIndex.SelectedItem != null) { DialogResult = DialogResult.OK; } };
        }

        /// <summary>The name entered (set beforehand, it stands in the field when the dialog opens).</summary>
        public string IndexValue
        {
            get => TextBoxIndexValue.Text;
            set => TextBoxIndexValue.Text = value ?? "";
        }

        /// <summary>The entries already in the list; they are shown when the dialog opens.</summary>
        public List<MasterData.AdrField> Index { get; } = new List<MasterData.AdrField>();

        protected override void OnLoad(EventArgs e)
        {
            base.OnLoad(e);
            ListBoxIndex.Items.AddRange(Index.ToArray());
        }
    }
}
