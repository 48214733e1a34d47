/*
 * Builds the dialog entirely in code: six editors in a LayoutControl, each bound two-way to one
 * member of a single BindingSource, plus OK and Cancel buttons. Edits reach the source while
 * typing, so Cancel by itself undoes nothing.
 */
using System.Windows.Forms;
using DevExpress.XtraEditors;
using DevExpress.XtraLayout;

namespace Elledex.Forms
{
    /// <summary>
    /// Edits one address of a contact (street, postal code, city, state, country, PO box), bound through
    /// ContactAddressBindingSource; ContactForm rejects the changes when the dialog is cancelled.
    /// </summary>
    public class AddressDetailForm : XtraForm
    {
        /// <summary>
        /// Getter-only, so callers can set its DataSource but never swap the object that every
        /// editor's binding already holds.
        /// </summary>
        public BindingSource ContactAddressBindingSource { get; } = new BindingSource();

        public AddressDetailForm()
        {
            Text = "Adresse";
            StartPosition = FormStartPosition.CenterParent;
            ClientSize = new System.Drawing.Size(420, 260);
            var layout = new LayoutControl { Dock = DockStyle.Fill, Root = new LayoutControlGroup() };
            AddField(layout, "Straße:", "AddressStreet", new MemoEdit { Height = 48 });
            AddField(layout, "PLZ:", "AddressPostalCode", new TextEdit());
            AddField(layout, "Ort:", "AddressCity", new TextEdit());
            AddField(layout, "Bundesland:", "AddressState", new TextEdit());
            AddField(layout, "Land:", "AddressCountry", new TextEdit());
            AddField(layout, "Postfach:", "AddressPostOfficeBox", new TextEdit());
            var ok = new SimpleButton { Text = "OK", DialogResult = DialogResult.OK };
            var cancel = new SimpleButton { Text = "Abbrechen", DialogResult = DialogResult.Cancel };
            layout.AddItem("", ok);
            layout.AddItem("", cancel);
            Controls.Add(layout);
            // Enter and Esc close the dialog with OK or Cancel, because the buttons carry those
            // DialogResult values.
            AcceptButton = ok;
            CancelButton = cancel;
        }

        void AddField(LayoutControl layout, string caption, string member, BaseEdit edit)
        {
            // OnPropertyChanged writes each change to the source at once rather than when focus
            // leaves the editor.
            edit.DataBindings.Add("EditValue", ContactAddressBindingSource, member, true, DataSourceUpdateMode.OnPropertyChanged);
            layout.AddItem(caption, edit);
        }
    }
}
