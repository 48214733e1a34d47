/*
 * Handles the button clicks of two editors on the mail merge form: one picks or clears a sender
 * address through the Redemption MAPI address book, the other sends a test mail for the focused
 * contact row. The test path saves the current Snap document to a temporary .snx file and limits
 * the send options to one contact Oid. It then runs the merge with TestModus set, routing the
 * service's log messages back to the UI thread. WriteLog appends progress text to MemoEdit1.
 */
using PGK.Extensions;
using global::System;
using global::System.IO;
using global::System.Linq;
using global::System.Reactive.Linq;
using global::DevExpress.XtraEditors.Controls;
using global::Elledex.Core;
using global::Redemption;
using Conversions = Microsoft.VisualBasic.CompilerServices.Conversions;

namespace Elledex.Forms
{
    public partial class MailMergeForm : DevExpress.XtraBars.Ribbon.RibbonForm
    {
        private void SentOnBehalfOfNameMRUEdit_ButtonClick(object sender, ButtonPressedEventArgs e)
        {
            // Declared outside the try block so the finally block can release both COM objects
            // even when the dialog or a lookup throws.
            RDOAddressBook oAB = default;
            RDORecipients aReceips = default;
            ButtonPredefines buttonId = e.Button.Kind;
            switch (buttonId)
            {
                case ButtonPredefines.Close:
                    {
                        try
                        {
                            oAB = Common.RDOSession.AddressBook;
                            // Points the dialog at the Global Address List before it opens.
                            oAB.DefaultAddressList = oAB.GAL;
                            aReceips = oAB.ShowAddressBook(System.Reflection.Missing.Value, "Absender auswählen", true, System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value);
                            // Only the first selected recipient is used; FirstOrDefault gives null
                            // when nothing was chosen.
                            var aRecip = aReceips.GetRecipients().FirstOrDefault();
                            if (aRecip.IsNotNull())
                            {
                                SentOnBehalfOfNameMRUEdit.EditValue = aRecip.AddressEntry.SMTPAddress;
                                // If the address entry yields no SMTP address, the recipient's own
                                // GetSMTPAddress is tried instead.
                                if (SentOnBehalfOfNameMRUEdit.Text.IsEmpty())
                                    SentOnBehalfOfNameMRUEdit.EditValue = aRecip.GetSMTPAddress();
                                SentOnBehalfOfNameMRUEdit.DoValidate();
                            }
                        }
                        catch (Exception ex)
                        {
                            // Failures are saved through Save rather than shown, so a cancelled or
                            // failing address book leaves the form unchanged.
                            ex.Save();
                        }
                        finally
                        {
                            OutlookExtension.ReleaseCom(ref aReceips);
                            OutlookExtension.ReleaseCom(ref oAB);
                        }
                        break;
                    }

                case ButtonPredefines.Right:
                    {
                        // The Right button clears the sender field.
                        SentOnBehalfOfNameMRUEdit.EditValue = string.Empty;
                        break;
                    }
            }
        }

        private void TestEmailAddressMRUEdit_ButtonClick(object sender, ButtonPressedEventArgs e)
        {
            ButtonPredefines buttonId = e.Button.Kind;
            switch (buttonId)
            {
                case ButtonPredefines.Glyph:
                    {
                        // A negative handle means no data row is focused, so the first row is used
                        // and a cell value can be read.
                        if (GridView1.FocusedRowHandle < 0)
                            GridView1.FocusedRowHandle = 0;
                        if (TestEmailAddressMRUEdit.Text.IsEmptyOrWhiteSpace())
                        {
                            this.ShowMsgBox("Sie haben noch keine Testmail-Adresse eingegeben!");
                            TestEmailAddressMRUEdit.Focus();
                            break;
                        }

                        MemoEdit1.Text = "";
                        try
                        {
                            WriteLog("Test-Modus gestartet...");
                            mailMergeSendOptions.TemplateFileName = Path.ChangeExtension(Path.GetTempFileName(), ".snx");
                            SnapControl1.Document.SaveDocument(mailMergeSendOptions.TemplateFileName);
                            // The user's filter is kept in s, the grid is limited to rows with an
                            // Email1Address while the focused Oid is read, and then the saved
                            // filter is put back.
                            string s = GridView1.ActiveFilterString;
                            GridView1.ActiveFilterString = "Not IsNullOrEmpty([Email1Address])";
                            int id = Conversions.ToInteger(GridView1.GetFocusedRowCellValue("Oid"));
                            mailMergeSendOptions.SetContactOids(new[] { id });
                            GridView1.ActiveFilterString = s;
                            using var service = new SnapEmailServer();
                            // ObserveOn moves log messages onto the form's synchronization
                            // context, so LogSendMessage can update controls from the service's
                            // notifications.
                            service.Logger.ObserveOn(this.GetCurrentSynchronizationContext()).Subscribe(LogSendMessage);
                            mailMergeSendOptions.TestModus = true;
                            service.MailMerge(mailMergeSendOptions);
                        }
                        catch (Exception ex)
                        {
                            ex.Show();
                        }
                        finally
                        {
                            // TestModus is reset even after a failure, so a later regular send is
                            // not run as a test.
                            mailMergeSendOptions.TestModus = false;
                        }
                        break;
                    }
            }
        }

        private void WriteLog(string txt)
        {
            try
            {
                // The text is appended as given, with no separator added, so callers supply any
                // line breaks they need.
                MemoEdit1.Text += txt;
                MemoEdit1.ScrollToCaret();
            }
            catch (Exception ex)
            {
                ex.Show();
            }
        }
    }
}
