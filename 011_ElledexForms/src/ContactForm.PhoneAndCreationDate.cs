/*
 * Part of the contact form that reformats phone fields on validation, recovers the creation date
 * and creator from the address history text, updates the file-as name and window title, and drops
 * a field's validation rule on Escape. Phone validation passes text through Format_Nr and
 * revalidates only when the text changed. SetOICreationDateFromHistory reads the last "erstellt"
 * entry of the history, falls back to the item's CreationTime, and refreshes the status bar items
 * each time.
 */
using PGK.Extensions;
using System;
using System.ComponentModel;
using System.Windows.Forms;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraEditors;
using Elledex.Core;
using static Elledex.Core.Common;

namespace Elledex.Forms
{
    public partial class ContactForm : RibbonForm, IValidateChildrenWorkaround
    {
        private void PhoneNumberTextEdit_Validating(object sender, CancelEventArgs e)
        {
            try
            {
                TextEdit txt = (TextEdit)sender;
                string txtStr = txt.Text;
                string formattedTxt = txtStr;

                // For this one license name, only the three fax fields get a labelled format, and
                // text already starting with "fax" in any case is left alone; other fields stay
                // unchanged. For every other license, each field is formatted without a label.
                if (OIConfig.LizenzName == "Muster, Beispiel und Partner")
                {
                    if (txtStr.IsNotEmptyOrWhiteSpace()
                        && !txtStr.ToLower().StartsWith("fax"))
                    {
                        // sonderformat für faxe
                        if (txt.Name == Home2TelephoneNumberTextEdit.Name)
                        {
                            formattedTxt = Format_Nr(txtStr, "Fax priv.:");
                        }
                        else if (txt.Name == PrimaryTelephoneNumberTextEdit.Name)
                        {
                            formattedTxt = Format_Nr(txtStr, "Fax Fa.:");
                        }
                        else if (txt.Name == Business2TelephoneNumberTextEdit.Name)
                        {
                            formattedTxt = Format_Nr(txtStr, "Fax AP.:");
                        }
                    }
                }
                else
                {
                    formattedTxt = Format_Nr(txtStr);
                }

                // Text is written back only when formatting changed it; DoValidate then validates
                // the new value.
                if (txtStr != formattedTxt)
                {
                    // setze wert neu, wenn verändert
                    txt.Text = formattedTxt;
                    txt.DoValidate();
                }
            }
            catch (Exception)
            {
                throw;
            }
        }

        public void SetOICreationDateFromHistory()
        {
            try
            {
                // Runs only when the stored creation year lies outside 2000–3000, e.g. an unset
                // DateTime with year 1.
                if (ContactItem.IsNotNull()
                    && ContactItem.AdrHistorie.IsNotEmpty()
                    && !ContactItem.OICreationTime.Year.IsBetween(2000, 3000))
                {
                    // Captures a dd.mm.yyyy date and hh:mm time after "erstellt", e.g. "erstellt
                    // am 05.03.2012 um 14:30" gives Date "05.03.2012" and Time "14:30".
                    System.Text.RegularExpressions.Regex reg = new System.Text.RegularExpressions.Regex("erstellt\\s*[^\\d]*\\s*(?'Date'\\d{2}\\.\\d{2}\\.\\d{4})\\s*[^\\d]* (?'Time'\\d{2}:\\d{2})", System.Text.RegularExpressions.RegexOptions.IgnoreCase);
                    string adrHist = ContactItem.AdrHistorie;
                    if (adrHist.Contains("erstellt", StringComparison.CurrentCultureIgnoreCase))
                    {
                        // nur den lestzen erstellt eintrag ausschneiden
                        adrHist = adrHist.Substring(adrHist.LastIndexOf("erstellt", StringComparison.CurrentCultureIgnoreCase));
                        System.Text.RegularExpressions.Match match = reg.Match(adrHist);

                        DateTime temp;
                        // If parsing fails, temp is DateTime.MinValue (year 1), which the range
                        // check rejects. The current culture decides how the date is read.
                        DateTime.TryParse(string.Format("{0} {1}", match.Groups["Date"].Value, match.Groups["Time"].Value), out temp);
                        if (temp.Year.IsBetween(2000, 3000))
                        {
                            ContactItem.OICreationTime = temp;
                        }
                    }

                    // Without an "erstellt" entry this searches the whole history. The
                    // case-sensitive search takes the text after the last "von", so "... 14:30 von
                    // X " becomes "X".
                    if (adrHist.Contains("von"))
                    {
                        ContactItem.OICreator = adrHist.Substring(adrHist.LastIndexOf("von")).Replace("von ", "");
                        if (ContactItem.OICreator.IsNotEmpty()) ContactItem.OICreator = ContactItem.OICreator.Trim();
                    }

                    LadeStatusBarItems();
                }
            }
            catch (Exception ex)
            {
                // The error is saved with empty text, and the fallback below still runs.
                ex.Save("");
            }

            // wenn es immer noch nix ist, mit erstellungszeit der adresse versehen
            try
            {
                // Fallback when the history gave no usable date; errors here are ignored.
                if (!ContactItem.OICreationTime.Year.IsBetween(2000, 3000)) ContactItem.OICreationTime = ContactItem.CreationTime;
                LadeStatusBarItems();
            }
            catch (Exception)
            {
                // im zweifelsfall einfach nix machen
            }
        }

        private void SetFileAs()
        {
            // Activity contacts keep their file-as value.
            if (IsActivityContact) return;

            if (ContactItem != null)
            {
                ContactItem.FileAs = Elledex.Core.Items.ContactItem.ConvertFileAs(FileAsComboxEdit.Text);
                Utils.SetContactNameToIndex(this.ElledexItemFormLayoutControl, ContactItem);
                // A multi-line file-as value is joined with " - " for the window title.
                this.Text = FileAsComboxEdit.Text.Replace("\r\n", " - ");
                this.CheckOfflineModus();
            }
        }

        private void FileAsComboxEdit_KeyUp(object sender, KeyEventArgs e)
        {
            // wenn escape gedrückt wird, prüfung entfernen
            if (e.KeyCode == Keys.Escape && this.DxValidationProvider1.GetValidationRule((Control)sender).IsNotNull())
            {
                this.DxValidationProvider1.RemoveControlError((Control)sender);
                this.DxValidationProvider1.SetValidationRule((Control)sender, null);
            }
        }
    }
}
