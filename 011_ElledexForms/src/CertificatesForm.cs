/*
 * Shows the certificates of an Outlook contact in a read-only grid and lets the user import,
 * export and remove them. The constructor subscribes two Shown handlers, and they run in that
 * order: first the window and grid layout are restored, then LoadData binds the certificates.
 * FormClosing writes both layouts back unless the restore-layout button has set donotSaveSettings.
 * Import and delete both save the contact and then call LoadData, which rebinds the grid and
 * decides whether Delete is allowed.
 */
using System;
using System.IO;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Security.Cryptography.X509Certificates;
using System.Windows.Forms;
using DevExpress.XtraBars;
using Elledex.Core;
using PGK.Extensions;
using ContactExtensions = Elledex.Core.ContactExtensions;
using ControlExtension = Elledex.Core.ControlExtension;
using MiscellaneousExtension = PGK.Extensions.MiscellaneousExtension;

namespace Elledex.Forms
{
    public partial class CertificatesForm
    {
        public Microsoft.Office.Interop.Outlook.ContactItem OLContactItem { get; set; }

        public CertificatesForm(Microsoft.Office.Interop.Outlook.ContactItem olContact)
        {
            FormClosing += CertificatesForm_FormClosing;
            Shown += CertificatesForm_Shown;
            Shown += (sender, e) => LoadData();
            InitializeComponent();
            // OLContactItem is only read once the form is shown, so assigning it after
            // InitializeComponent is still in time for LoadData.
            OLContactItem = olContact;
        }

        /// <summary>
        /// Once set, this stays true for the rest of the form's life, so closing cannot rewrite the
        /// files that the restore-layout button just deleted.
        /// </summary>
        bool donotSaveSettings = false;

        private void CertificatesForm_FormClosing(object sender, FormClosingEventArgs e)
        {
            if (!donotSaveSettings)
            {
                this.SaveFormSettings();
                GridView1.SaveLayoutToXml(true, "", false, false);
            }
        }

        private void CertificatesForm_Shown(object sender, EventArgs e)
        {
            this.LoadFormSettings();
            GridView1.RestoreLayoutFromXml(false, false, "");
        }

        private void BarButtonItemRestoreLayout_ItemClick(object sender, ItemClickEventArgs e)
        {
            // The flag must be set before the form closes; otherwise FormClosing would recreate
            // the deleted files and the default layout would never come back.
            this.ShowMsgBox("Layout wird beim nächsten Öffnen wieder hergestellt.");
            donotSaveSettings = true;
            this.DeleteFormSettingsFile();
            GridView1.DeleteLayoutFile();
        }

        private void LoadData()
        {
            try
            {
                // Delete stays disabled if reading the certificates throws. It is enabled again
                // only when more than one certificate exists, for example 2 gives enabled and 1
                // gives disabled, which matches the status-bar note about the last certificate.
                BarButtonItemDelete.Enabled = false;
                var certificates = ContactExtensions.GetCertificatesFromOLContact(OLContactItem);
                GridControl1.DataSource = certificates;
                GridControl1.Refresh();
                BarButtonItemDelete.Enabled = certificates.Count() > 1;
            }
            catch (Exception ex)
            {
                ex.Show("Es ist ein Fehler beim Auslesen / Aktualisieren der Zertifikate aufgetreten."
                    + "\r\n".Repeat(2)
                    + "Bitte versuchen Sie es erneut oder wenden sich an Ihren Administrator.");
            }
        }

        private void BarButtonItemImport_ItemClick(object sender, ItemClickEventArgs e)
        {
            try
            {
                var ofd = new System.Windows.Forms.OpenFileDialog();
                if (ofd.ShowDialog() == DialogResult.OK)
                {
                    var arFiles = ofd.FileNames;
                    for (int i = 0, loopTo = arFiles.Length - 1; i <= loopTo; i++)
                    {
                        string fileName = arFiles[i];
                        ContactExtensions.AddCertificateToContactItem(OLContactItem, fileName);
                    }

                    // The contact is saved once, after every chosen file has been added. If an
                    // addition throws, the catch skips this save.
                    OLContactItem.Save();
                }
            }
            catch (Exception ex)
            {
                ex.Show("");
            }

            // This runs after success, cancel or error alike, so the grid always shows the
            // contact's current certificates.
            LoadData();
        }

        private void BarButtonItemExport_ItemClick(object sender, ItemClickEventArgs e)
        {
            try
            {
                var cont = new System.Windows.Forms.SaveFileDialog()
                {
                    AddExtension = true,
                    DefaultExt = ".cer"
                };
                var sfd = (SaveFileDialog)cont;
                if (sfd.ShowDialog() == DialogResult.OK)
                {
                    if (File.Exists(sfd.FileName))
                    {
                        // Choosing Cancel returns before anything is written. Choosing OK deletes
                        // the old file first, so the new bytes fully replace it.
                        if (this.ShowMsgBox("Vorhandenes Zertifikat überschreiben ?", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) == DialogResult.OK)
                        {
                            File.Delete(sfd.FileName);
                        }
                        else
                        {
                            return;
                        }
                    }

                    // If no row has focus, the cast yields null. Export then throws, and the catch
                    // below shows the error.
                    var certificate = (X509Certificate2)GridView1.GetFocusedRow();
                    // X509ContentType.Cert exports only the public certificate in DER form, with
                    // no private key.
                    File.WriteAllBytes(sfd.FileName, certificate.Export(X509ContentType.Cert));
                }
            }
            catch (Exception ex)
            {
                ex.Show("");
            }
        }

        private void BarButtonItemDelete_ItemClick(object sender, ItemClickEventArgs e)
        {
            try
            {
                int[] rows = GridView1.GetSelectedRows();
                for (int i = 0, loopTo = rows.Length - 1; i <= loopTo; i++)
                {
                    int row = rows[i];
                    object certificate = GridView1.GetRow(row);
                    // Every selected row is removed, and the contact is saved once after the loop.
                    // LoadData then refreshes the grid and the Delete state.
                    ContactExtensions.RemoveCertificateToContactItem(OLContactItem, (X509Certificate2)certificate);
                }

                OLContactItem.Save();
            }
            catch (Exception ex)
            {
                ex.Show("");
            }

            LoadData();
        }
    }
}
