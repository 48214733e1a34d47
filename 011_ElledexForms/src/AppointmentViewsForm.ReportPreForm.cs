/*
 * Builds, entirely in code, a dialog that collects the inputs for an appointment report. The
 * constructor fills a grouping drop-down with every ReportCreationTyp value and preselects None.
 * It binds the customer lookup to an XPO contact collection showing company name and city, then
 * pairs each editor with a label in a two-column table. Callers read the public editors plus the
 * Contact and ReportCreationTyp properties.
 */
using System;
using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraEditors;
using DevExpress.XtraGrid;
using DevExpress.XtraGrid.Views.Grid;
using Elledex.Core;
using Elledex.Core.Items;

namespace Elledex.Forms
{
    /// <summary>
    /// Asks for what an invoice or log report of appointments prints: invoice number (and whether to keep it as the
    /// last one used), contact person, headlines, payment terms, sender, the customer (from the contacts of the
    /// listed appointments) and how the report is grouped.
    /// </summary>
    public class ReportPreForm : XtraForm
    {
        public TextEdit txtInvoiceNr { get; } = new TextEdit();
        public CheckEdit CheckEditSaveRENr { get; } = new CheckEdit { Text = "Rechnungsnummer speichern", Checked = true };
        public TextEdit txtContactPerson { get; } = new TextEdit();
        public TextEdit txtHeadline { get; } = new TextEdit();
        public TextEdit txt2ndHeadline { get; } = new TextEdit();
        public ComboBoxEdit cboPaymentTerms { get; } = new ComboBoxEdit();
        public TextEdit txtSender { get; } = new TextEdit();
        public GridLookUpEdit GridLookUpEditContact { get; } = new GridLookUpEdit();
        /// <summary>
        /// This is the lookup's popup grid, so columns added to it decide what the drop-down list
        /// shows.
        /// </summary>
        public GridView PopupGridViewContacts => GridLookUpEditContact.Properties.View;
        /// <summary>
        /// DropDownList style allows picking only listed enum values, never free text, which the
        /// cast in ReportCreationTyp depends on.
        /// </summary>
        readonly ComboBox cboCreationTyp = new ComboBox { DropDownStyle = ComboBoxStyle.DropDownList };

        public ReportPreForm(ReportGenerator.SpecialAppointmentTyp typ)
        {
            // The title is the enum member name of typ.
            Text = typ.ToString();
            StartPosition = FormStartPosition.CenterParent;
            AutoSize = true;
            cboCreationTyp.Items.AddRange(Enum.GetValues(typeof(ReportGenerator.ReportCreationTyp)).Cast<object>().ToArray());
            cboCreationTyp.SelectedItem = ReportGenerator.ReportCreationTyp.None;
            PopupGridViewContacts.Columns.AddField("CompanyNameTotal").Visible = true;
            PopupGridViewContacts.Columns.AddField("MailingAddressCity").Visible = true;
            GridLookUpEditContact.Properties.DisplayMember = "CompanyNameTotal";
            // The stored edit value is the contact's OIContactID, while the box displays
            // CompanyNameTotal.
            GridLookUpEditContact.Properties.ValueMember = "OIContactID";
            try
            {
                GridLookUpEditContact.Properties.DataSource = new DevExpress.Xpo.XPCollection<XPOContact>(UnitOfWorkExtensions.CreateUnitOfWork());
            }
            catch (Exception ex)
            {
                // Without the index database no customer can be picked; the report still runs.
                ex.SaveIfDebugmodus();
            }

            var table = new TableLayoutPanel { Dock = DockStyle.Fill, ColumnCount = 2, AutoSize = true };
            // With two columns the panel fills cells left to right, so each label lands in column
            // one and its control beside it. The empty label keeps the checkbox under the invoice
            // field.
            void Row(string label, Control control) { table.Controls.Add(new Label { Text = label, AutoSize = true }); control.Width = 300; table.Controls.Add(control); }
            Row("Rechnungs-Nr.", txtInvoiceNr);
            Row("", CheckEditSaveRENr);
            Row("Ansprechpartner", txtContactPerson);
            Row("Überschrift", txtHeadline);
            Row("2. Überschrift", txt2ndHeadline);
            Row("Zahlungsbedingungen", cboPaymentTerms);
            Row("Absender", txtSender);
            Row("Kunde", GridLookUpEditContact);
            Row("Gruppierung", cboCreationTyp);
            var ok = new Button { Text = "OK", DialogResult = DialogResult.OK };
            var cancel = new Button { Text = "Abbrechen", DialogResult = DialogResult.Cancel };
            // The two buttons share the row after the grouping drop-down.
            table.Controls.Add(ok);
            table.Controls.Add(cancel);
            Controls.Add(table);
            // Enter and Esc press these buttons, and their DialogResult values close a modally
            // shown dialog.
            AcceptButton = ok;
            CancelButton = cancel;
        }

        /// <summary>The picked customer; null when none is picked.</summary>
        public XPOContact Contact => GridLookUpEditContact.GetSelectedDataRow() as XPOContact;

        public ReportGenerator.ReportCreationTyp ReportCreationTyp => (ReportGenerator.ReportCreationTyp)cboCreationTyp.SelectedItem;
    }
}
