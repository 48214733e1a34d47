/*
 * Event handlers and a property for the preview control. When a document loads in print layout,
 * the first section's left and top margins are set to 0.3 inch. The save button writes the timer
 * control's data and subject text through AppointmentController, then reloads the appointment by
 * its entry ID. Password events for encrypted files are marked handled, and the PDF viewer is
 * exposed through a property with a synchronized setter.
 */
using PGK.Extensions;
namespace Elledex.Forms
{
    using Elledex.Forms.Properties;
    using System.Drawing.Printing;
    using System.Linq;
    using System.Runtime.CompilerServices;
    using System.Windows.Forms;
    using Core;
    using DevExpress.Utils;
    using DevExpress.XtraBars;
    using DevExpress.XtraEditors;
    using DevExpress.XtraLayout.Utils;
    using DevExpress.XtraPdfViewer;
    using DevExpress.XtraRichEdit;
    using DevExpress.XtraRichEdit.API.Native;
    using DevExpress.XtraRichEdit.Commands;
    using DevExpress.XtraRichEdit.Services;
    using DevExpress.XtraSpreadsheet;
    using Enums;
    using PostSharp.Patterns.Diagnostics;
    using PopupMenu = DevExpress.XtraBars.PopupMenu;
    using WK2 = Microsoft.Web.WebView2.WinForms;
                

    public partial class PreviewControl
    {
        private void RichEditControl1_DocumentLoaded(object sender, System.EventArgs e)
        {
            try
            {
                // Margins change only in print layout and only when a section exists, since
                // indexing Sections[0] on an empty collection would throw; later sections keep
                // their margins.
                if (RichEditControl1.ActiveViewType == RichEditViewType.PrintLayout && RichEditControl1.Document.Sections.Any())
                {
                    // Margins take document units (1/300 inch), so 0.3 inch becomes 90.
                    RichEditControl1.Document.Sections[0].Margins.Left =
                        DevExpress.Office.Utils.Units.InchesToDocumentsF(0.3F);
                    RichEditControl1.Document.Sections[0].Margins.Top =
                        DevExpress.Office.Utils.Units.InchesToDocumentsF(0.3F);
                }
            }
            catch (System.Exception ex)
            {
                // The exception goes to Save instead of propagating, so a failed margin change
                // doesn't escape the handler.
                ex.Save();
            }
        }
        
        private void SimpleButtonSaveAppointment_Click(object sender, System.EventArgs e)
        {
            try
            {
                // Validation of the timer control's child editors runs before TimerInfos is read.
                this.TimerControl1.ValidateChildren();
                AppointmentController.SetZNFromTimerCtrl(this.TimerControl1.TimerInfos, this.TextEditAppointmentSubject.Text);
                // The entry ID is read after SetZNFromTimerCtrl and used to reload the appointment
                // into this control.
                string eID = this.TimerControl1.TimerInfos.EntryID;
                this.LoadFromAppointment(eID);
            }
            catch (System.Exception ex)
            {
                ex.Show();
            }
        }
        
        private void RichEditControl1_EncryptedFilePasswordRequested(object sender, EncryptedFilePasswordRequestedEventArgs e)
        {
            // Marking the event handled stops the control's built-in password prompt; no password
            // is supplied.
            e.Handled = true;
        }
        
        private void RichEditControl1_EncryptedFilePasswordCheckFailed(object sender, EncryptedFilePasswordCheckFailedEventArgs e)
        {
            // Also handled, so no retry prompt is shown after a failed password check.
            e.Handled = true;
        }

        internal virtual PdfViewer PdfViewer1
        {
            get
            {
                return _PdfViewer1;
            }
            // Synchronized locks on this instance for the setter only; the getter reads the field
            // without locking.
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _PdfViewer1 = value;
            }
        }
    }
}
