/*
 * Handles the contact form's lifecycle events: load initialises the form, activation schedules a
 * delayed validation, closing decides whether edits are kept, saved or the close is cancelled, and
 * closed releases resources. Closing commits pending edits with EndEdit and then prompts if
 * anything changed. When the user cancels, BeginEdit reopens editing so the form stays usable. In
 * customization mode the data handling is skipped: load does nothing, closing only asks about
 * saving the layout, and closed does not dispose. The cleanup at the end of closing runs only when
 * the close goes ahead.
 */
using System;
using System.Threading.Tasks;
using System.Windows.Forms;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.DXErrorProvider;
using Elledex.Core;
using Elledex.Core.Items;
using Elledex.Core.OutlookHelper;
using Elledex.Forms.ValidationRules;
using PGK.Extensions;
using Microsoft.VisualBasic.CompilerServices;
using System.Reactive.Disposables;

namespace Elledex.Forms
{
    public partial class ContactForm : DevExpress.XtraBars.Ribbon.RibbonForm, IValidateChildrenWorkaround
    {

        #region Events

        private void ContactForm_Activated(object sender, EventArgs e)
        {
            // Validation is delayed by 100 ms through StartNewDelayed and then marshalled back
            // to the UI thread, so it runs after activation has finished.
            Task.Factory.StartNewDelayed(100, () =>
            {
                BeginInvoke(new MethodInvoker(() => { ValidateChildren(); }));
            });
        }

        private void ContactForm_Closed(object sender, EventArgs e)
        {
            // Customized forms are not disposed here. The finally block still calls GCCollect if
            // handler removal or Dispose throws.
            if (!IsCustomized)
            {
                try
                {
                    Utils.RemoveHandlerGridLookUpEditView(ElledexItemFormLayoutControl);
                    Dispose();
                }
                catch (Exception ex)
                {
                }
                finally
                {
                    Common.GCCollect();
                }
            }
        }

        private void ContactForm_FormClosing(object sender, FormClosingEventArgs e)
        {
            try
            {
                if (IsCustomized)
                {
                    // The close is cancelled only when AskForSaveFormDesign returns false. The
                    // early return skips the data prompts and the cleanup block further down.
                    e.Cancel = !Utils.AskForSaveFormDesign(ElledexItemFormLayoutControl, Utils.FormDesignType.Contact);
                    return;
                }

                // Activity contacts close without EndEdit or any prompt. ValidateChildren runs,
                // the derived name and letter fields are refreshed, and the close is never
                // cancelled here.
                if (IsActivityContact)
                {
                    ValidateChildren();
                    SetHandlerPhoneTextEdit(true);

                    // _CompanyAndFullName und LetterData nachaktualisieren
                    OutlookController.GetCompanyAndFullName(ContactItem);
                    ContactItem.SetLetterProperties();

                    e.Cancel = false;
                }
                else
                {
                    ValidateChildren();
                    SetHandlerPhoneTextEdit(true);

                    // Übernimmt die geänderten Daten ins Datensatzobjekt
                    ContactItem.EndEdit();

                    // The not-empty rule is attached before the check below. When
                    // flagAddValidationRule is set, GetValidationRule is therefore not null and
                    // flagSaveAndClose stays unchanged.
                    if (flagAddValidationRule)
                        DxValidationProvider1.SetValidationRule(FileAsComboxEdit, ValidationRulesController.GetValidationRuleNotEmpty());

                    // A new item with an empty EntryID and no rule on FileAsComboxEdit sets
                    // flagSaveAndClose. This makes the change check below skip the save prompt.
                    if (ContactItem.EntryID.IsEmpty() & !IsActivityContact & DxValidationProvider1.GetValidationRule(FileAsComboxEdit).IsNull())
                        flagSaveAndClose = true;

                    // Zuerst prüfen, ob Daten geändert wurden
                    if ((ContactItem.State != Thinktecture.DataObjectModel.ObjectState.Unchanged | UserPropertiesTableHasChanged()) & !flagSaveAndClose)
                    {
                        // Flipping TopMost twice leaves it at its previous value before the
                        // message box is shown.
                        TopMost = !TopMost;
                        TopMost = !TopMost;

                        if (IsActivityContact)
                        {
                            switch (this.ShowMsgBox("Möchten Sie die Änderungen übernehmen?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question))
                            {
                                case DialogResult.Cancel:
                                    SetHandlerPhoneTextEdit(false);
                                    ContactItem.BeginEdit();
                                    e.Cancel = true;
                                    break;
                                case DialogResult.Yes:
                                    OutlookController.GetCompanyAndFullName(ContactItem);
                                    ContactItem.SetLetterProperties();
                                    break;
                                case DialogResult.No:
                                    ContactItem.BeginEdit();
                                    ContactItem.RejectChanges();
                                    break;
                            }
                        }
                        else
                        {
                            switch (this.ShowMsgBox("Möchten Sie die Änderungen speichern?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question))
                            {
                                // The form stays open, so the phone-edit handler is reset and
                                // BeginEdit reopens the record that EndEdit committed above.
                                case DialogResult.Cancel:
                                    e.Cancel = true;
                                    SetHandlerPhoneTextEdit(false);
                                    ContactItem.BeginEdit();
                                    break;
                                case DialogResult.Yes:
                                    // Wenn die Validierung nicht gepasst hat bleibt das Fenster offen
                                    if (!SaveItem())
                                        e.Cancel = true;
                                    break;
                                // The form closes without saving. The edits were already passed to
                                // the record by EndEdit but are not stored.
                                case DialogResult.No:
                                    break;
                            }
                        }
                    }
                }

                // Everything below runs only for a close that is not cancelled. A cancelled close
                // keeps the spellchecker, the style subscription and dispColl alive for the
                // still-open form.
                if (e.Cancel == false)
                {
                    try
                    {
                        // The token source is cancelled and disposed only if it exists and has not
                        // already been cancelled. Any exception is logged through SaveIfDebugmodus
                        // so the rest of the shutdown still runs.
                        if (spellcheckerCTS.IsNotNull() && !spellcheckerCTS.IsCancellationRequested && spellcheckerCTS.Token.IsNotNull())
                            if (!spellcheckerCTS.Token.IsCancellationRequested)
                            {
                                spellcheckerCTS.Cancel();
                                spellcheckerCTS.Dispose();
                            }
                    }
                    catch (Exception ex)
                    {
                        ex.SaveIfDebugmodus();
                    }

                    // The StyleChanged subscription is removed so the closed form no longer
                    // receives look-and-feel changes.
                    DevExpress.LookAndFeel.UserLookAndFeel.Default.StyleChanged -= ContactForm_StyleChanged;
                    flagShown = false;

                    ContactItem.SendStatusMail();

                    SaveSettings();

                    Hide();
                    dispColl.Dispose();
                }
            }
            catch (Exception ex)
            {
                // An exception anywhere in the handler is shown to the user. e.Cancel keeps
                // whatever value it had at that point.
                ex.Show();
            }
        }

        private void ContactForm_Load(object sender, EventArgs e)
        {
            // In customization mode InitForm is skipped, and the form is not made TopMost.
            if (IsCustomized)
                return;
            try
            {
                InitForm();
                // TopMost is set only after InitForm succeeds. If it throws, the exception is
                // shown and the form stays at normal z-order.
                TopMost = true;
            }
            catch (Exception ex)
            {
                ex.Show();
            }
        }
        #endregion
    }
}
