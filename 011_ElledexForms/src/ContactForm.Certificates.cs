/*
 * Handles the contact form's help button, the certificate buttons and entry into the body editor.
 * Both certificate handlers save an unsaved contact (empty EntryID) through
 * ContactItem.SaveToOutlook, fetch the Outlook ContactItem by EntryID from OutlookInstance's
 * session, and release that COM reference in a finally block. Any exception is reported through
 * exc.Show() rather than thrown. Entering the body editor can schedule one delayed spellchecker
 * refresh, guarded by spellcheckerCTS.
 */
using PGK.Extensions;
using DevExpress.Snap.API.Data;
using DevExpress.XtraBars;
using DevExpress.XtraBars.Ribbon;
using Elledex.Core;
using static Elledex.Core.Common;
using Microsoft.VisualBasic.CompilerServices;
using PostSharp.Patterns.Diagnostics;
using System;
using System.ComponentModel;
using System.Windows.Forms;
using System.Diagnostics;
using System.Runtime.InteropServices;
using System.Reflection;
using System.Security.Cryptography.X509Certificates;
using System.Threading;
using System.Threading.Tasks;
using DevExpress.XtraEditors;
using DevExpress.Utils;
using Elledex.Transfer;
using Outlook = Microsoft.Office.Interop.Outlook;

namespace Elledex.Forms;

public partial class ContactForm
{
    private void ContactForm_HelpButtonClicked(object sender, System.ComponentModel.CancelEventArgs e)
    {
        Process.Start("https://manuals.example/manuals/Outlook_Handbuch_V13.pdf");
    }

    private void BarButtonItemAddCertificate_ItemClick(System.Object sender, DevExpress.XtraBars.ItemClickEventArgs e)
    {
        Outlook.ContactItem oitem = null;

        try
        {
            using (OpenFileDialog dlg = new OpenFileDialog())
            {
                if (dlg.ShowDialog() == System.Windows.Forms.DialogResult.OK)
                {
                    // Saving happens only after a file is picked, so cancelling the dialog leaves
                    // an unsaved contact unsaved.
                    if (EntryID.IsEmptyOrWhiteSpace())
                    {
                        ContactItem.SaveToOutlook();
                    }

                    // Type.Missing leaves out the optional store ID argument of GetItemFromID.
                    oitem = (Outlook.ContactItem)OutlookInstance.Session.GetItemFromID(EntryID, Type.Missing);
                    ContactExtensions.AddCertificateToContactItem(oitem, dlg.FileName);
                    // Save writes the added certificate back to the Outlook item.
                    oitem.Save();
                }
            }
        }
        catch (Exception exc)
        {
            exc.Show();
        }
        finally
        {
            // Runs on every path, including a cancelled dialog where oitem is still null.
            OutlookExtension.ReleaseCom(ref oitem);
        }
    }

    private void BarButtonItemShowCertificates_ItemClick(System.Object sender, DevExpress.XtraBars.ItemClickEventArgs e)
    {
        Outlook.ContactItem oitem = null;

        try
        {
            if (EntryID.IsEmptyOrWhiteSpace())
            {
                ContactItem.SaveToOutlook();
            }
            oitem = (Outlook.ContactItem)OutlookInstance.Session.GetItemFromID(EntryID, Type.Missing);

            // The dialog gets the live COM item, which is released only after the dialog has
            // closed and been disposed.
            using (CertificatesForm dlg = new CertificatesForm(oitem))
            {
                dlg.ShowDialog(this);
            }
        }
        catch (Exception exc)
        {
            exc.Show();
        }
        finally
        {
            OutlookExtension.ReleaseCom(ref oitem);
        }
    }

    private void RichEditControlBody_Enter(object sender, EventArgs e)
    {
        // A non-null spellcheckerCTS means a refresh was already scheduled, so further entries do
        // not schedule another.
        if (SpellChecker.SpellcheckerGlobal.IsNotNull()
            && spellcheckerCTS.IsNull()
            && flagShown
            && IsActivityContact == false)
        {
            spellcheckerCTS = new CancellationTokenSource();
            // The task is discarded, so entering the editor never waits for the delayed refresh;
            // the token allows it to be cancelled.
            _ = Task.Factory.StartNewDelayed(5000, () =>
            {
                RefreshSpellcheckerState();
            }, spellcheckerCTS.Token).IgnoreExceptions();
        }
    }
}
