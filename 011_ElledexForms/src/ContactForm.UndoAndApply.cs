/*
 * Handles a contact form's undo-list notifications, an action that saves the contact and opens it
 * in Outlook, a button that stamps a date and signature header into the rich-text body, and the
 * Apply command. The Outlook and Apply paths both set flagSaveAndClose before closing the form.
 */
using System;
using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraBars;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraRichEdit.API.Native;
using Microsoft.Win32;
using PGK.Extensions;
using Elledex.Core;
using Elledex.Core.Items;
using Elledex.Forms.ValidationRules;
using Thinktecture.DataObjectModel;
namespace Elledex.Forms;

public partial class ContactForm : RibbonForm, IValidateChildrenWorkaround
{
    private void _ContactItem_UndoListChanged(object sender, DataObjectUndoListChangedEventArgs e)
    {
        // Adds the not-empty rule to FileAsComboxEdit for a new, uncustomized, non-activity
        // contact without a rule once the undo list holds more than four entries, or whenever the
        // contact already has an EntryID.
        if ((!IsCustomized && !IsActivityContact && 
            ContactItem.EntryID.IsEmpty() && DxValidationProvider1.GetValidationRule(FileAsComboxEdit) == null &&
            e.Count > 4) || ContactItem.EntryID.IsNotEmpty())
        {
            DxValidationProvider1.SetValidationRule(FileAsComboxEdit, ValidationRulesController.GetValidationRuleNotEmpty(""));
            flagAddValidationRule = true;
        }
    }

    private void BarButtonItemShowOlContact_ItemClick(object sender, ItemClickEventArgs e)
    {
        try
        {
            SaveItem();
            flagSaveAndClose = true;
            using (RegistryKey registryKey = My.MyProject.Computer.Registry.CurrentUser.OpenSubKey("Software\\Outlook Elledex", writable: true))
            {
                if (registryKey.IsNotNull())
                {
                    // The registry flag is true only around the OpenItem call and is reset to
                    // false afterwards.
                    registryKey.SetValue("ShowItemInOutlook", value: true);
                    if (Common.OpenItem(EntryID, null))
                    {
                        Close();
                        Common.SetOutlookApplicationFocus();
                    }
                    registryKey.SetValue("ShowItemInOutlook", value: false);
                }
            }
        }
        catch (Exception ex)
        {
            Common.ShowError(ex, true, "");
        }
    }

    private void SimpleButtonNewText_Click(object sender, EventArgs e)
    {
        try
        {
            string text = "{0} {1}".FormatWith(DateTime.Now.ToShortDateString(), DateTime.Now.ToShortTimeString());
            DocumentRange range = RichEditControlBody.Document.Range;
            string shortSign = Common.BenutzerAbs.ShortSign;
            if (shortSign.IsEmpty())
            {
                // Without a stored short sign, one is built from the lower-cased user name: the
                // first letter of the first word plus up to three letters of the last word, so "ab
                // cdef" gives "acde".
                string[] words = Common.Benutzer.ToLower().GetWords();
                shortSign = "{0}{1}".FormatWith(words[0].FirstOrDefault(), 
                    words.LastOrDefault().Take(3)
                        .ToArray().Join(""));
            }
            // The text goes in at the document start as a line break, then date, time and sign, a
            // colon and another line break.
            RichEditControlBody.Document.InsertText(range.Start, "{0}{1} {2}: {0}".FormatWith("\r\n", text, shortSign));
            RichEditControlBody.Focus();
            // Ctrl+Home, Down and End put the caret at the end of the new header line.
            SendKeys.Send("^({HOME})");
            SendKeys.Send("{DOWN}");
            SendKeys.Send("{END}");
        }
        catch (Exception ex)
        {
            ex.Show("");
        }
    }

    private void BarButtonItemApply_ItemClick(object sender, ItemClickEventArgs e)
    {
        try
        {
            ValidateChildren();
            ContactItem.SetLetterProperties(CheckIfLetterPropertiesOverwrite());
            flagSaveAndClose = true;
            // DialogResult is set before Close so the caller sees OK.
            base.DialogResult = DialogResult.OK;
            Close();
        }
        catch (Exception ex)
        {
            Common.ShowError(ex, true, "");
        }
    }
}
