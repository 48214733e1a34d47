/*
 * Applies the values entered on this form to Outlook contacts. The first overload finds the
 * Outlook contact item for a stored contact record by its entry ID and store ID, and checks that
 * the user may edit it. It passes permitted items to the second overload, saves an item only if
 * that left it modified, and logs the outcome. Every path that does not save sets
 * errorDuringOperation. The second overload copies only non-blank form values onto the item: eight
 * address fields, the responsible person, categories (only when changeCats is true) and six index
 * values.
 */
using PGK.Extensions;
using System;
using Thinktecture;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Elledex.Core;
using static Elledex.Core.Common;
using Elledex.Core.Items;
using Elledex.Core.OutlookHelper;
using Thinktecture.DataObjectModel;
using DevExpress.Xpo;
using DevExpress.XtraSplashScreen;
using PostSharp.Extensibility;
using PostSharp.Patterns.Diagnostics;

namespace Elledex.Forms
{
    public partial class ItemChangerForm
    {
        [Log(AttributeTargetMemberAttributes = MulticastAttributes.Public)]
        public void ChangeContactItem(XPOContact contact)
        {
            // Declared before the try so the catch can log the name; if ConvertFileAs throws,
            // fileAs is still the default and the error line shows no name.
            string fileAs = default;
            try
            {
                fileAs = ContactItem.ConvertFileAs(contact.FileAs);
                if (SplashScreenManager.Default?.IsNotNull() == true)
                    SplashScreenManager.Default?.SetWaitFormDescription("Kontakt: {0}".FormatWith(fileAs));
                var item = OutlookController.GetContactItemFromOlContact(contact.EntryID, contact.GetStoreID());

                if (item.IsNotNull())
                {
                    // notPermitted is true when the user is neither a master-data user nor the
                    // contact's responsible person, and such contacts are left untouched. The name
                    // comparison is case-sensitive.
                    var notPermitted = BenutzerAbs.MasterDataUser == false && Operators.CompareString(item.AdrZustaendig, BenutzerAbs.Name, false) != 0;
                    if (notPermitted == false)
                    {
                        // Pending changes are accepted before editing, so the Modified state
                        // checked after EndEdit comes from this pass's edits.
                        item.AcceptChanges();
                        item.BeginEdit();
                        ChangeContactItem(item, true);
                        item.EndEdit();
                    }

                    // A permitted contact that no edit changed also goes down the skipped branch
                    // and counts as an error.
                    if (item.State == DataObjectStateType.Modified && notPermitted == false)
                    {
                        OutlookController.SaveContactItem(item);
                        WriteLog("Kontakt verarbeitet: {0}".FormatWith(fileAs));
                    }
                    else
                    {
                        WriteLog("Kontakt übersprungen: {0}".FormatWith(fileAs));
                        errorDuringOperation = true;
                    }
                }
                else
                {
                    WriteLog("Kontakt nicht gefunden: {0}".FormatWith(fileAs));
                    errorDuringOperation = true;
                }
            }
            catch (Exception ex)
            {
                // The project error is set and then cleared so the Visual Basic error state is
                // left clear after the failure is logged.
                ProjectData.SetProjectError(ex);
                ex.Save();
                WriteLog("Kontakt Fehler: {0}{1} {2}".FormatWith(fileAs, Environment.NewLine, ex.Message));
                errorDuringOperation = true;
                ProjectData.ClearProjectError();
            }
            finally
            {
                // Runs whether the contact was saved, skipped, missing or failed, so the progress
                // bar advances one step per contact.
                SplashScreenManager.Default?.SendCommand(ProgressWaitForm.WaitFormCommand.PerformStepProgressBar, null);
            }
        }

        [Log(AttributeTargetMemberAttributes = MulticastAttributes.Public)]
        public void ChangeContactItem(ContactItem item, bool changeCats)
        {
            if (item.IsNotNull())
            {
                item.AcceptChanges();
                item.BeginEdit();

                int adrFieldNumber = 1;
                do
                {
                    // Form box n (index n-1) maps to property AdrFieldn. For example, text "X" in
                    // adrFields[2] is written to AdrField3 only if the box is not blank and the
                    // stored value differs. A blank box never clears a stored value.
                    if (adrFields[adrFieldNumber - 1].Text.IsNotEmptyOrWhiteSpace() && !Conversions.ToBoolean(Operators.CompareObjectEqual(item.AdrFields.GetValue("AdrField{0}".FormatWith(adrFieldNumber)), adrFields[adrFieldNumber - 1].Text, false)))
                    {
                        item.AdrFields.SetValue("AdrField{0}".FormatWith(adrFieldNumber), adrFields[adrFieldNumber - 1].Text);
                    }
                    adrFieldNumber = checked(adrFieldNumber + 1);
                }
                while (adrFieldNumber <= 8);
                // A blank lookup leaves the current responsible person unchanged.
                if (GridLookUpEditPreActZuständig.EditValue?.ToString().IsNotEmptyOrWhiteSpace() == true)
                {
                    item.AdrZustaendig = Conversions.ToString(GridLookUpEditPreActZuständig.EditValue);
                }
                // Additions run before removals, so the removal step works on the merged list.
                if ((changeCats && CatsToAdd.IsNotEmptyOrWhiteSpace()))
                {
                    item.Categories = Elledex.Core.Common.MergeCategories(item.Categories, CatsToAdd);
                }

                if (changeCats && CatsToRemove.IsNotEmptyOrWhiteSpace())
                {
                    // Empty pieces from splitting, such as the one after a trailing ";" or between
                    // ";;", are skipped by the length check. A leading ";" is added so the first
                    // entry can match, and Substring(1) drops it again.
                    CatsToRemove.Split(";").ForEach(k =>
                    {
                        // A category is removed only where it stands whole, followed by ";". For
                        // example, removing "A" from "A;B;" gives "B;".
                        if (k.Length > 0)
                            item.Categories = (";" + item.Categories).Replace(";" + k + ";", ";").Substring(1).Trim();
                    });
                }
                // Each of the six index lookups follows the same rule: the value is replaced only
                // when the lookup holds a non-blank value, and it is never cleared.
                if (GridLookUpEditIndex1VorbContact.EditValue?.ToString().IsNotEmptyOrWhiteSpace() == true)
                {
                    item.Index.Index1 = Conversions.ToString(GridLookUpEditIndex1VorbContact.EditValue);
                }
                if (GridLookUpEditIndex2VorbContact.EditValue?.ToString().IsNotEmptyOrWhiteSpace() == true)
                {
                    item.Index.Index2 = Conversions.ToString(GridLookUpEditIndex2VorbContact.EditValue);
                }
                if (GridLookUpEditIndex3VorbContact.EditValue?.ToString().IsNotEmptyOrWhiteSpace() == true)
                {
                    item.Index.Index3 = Conversions.ToString(GridLookUpEditIndex3VorbContact.EditValue);
                }
                if (GridLookUpEditIndex4VorbContact.EditValue?.ToString().IsNotEmptyOrWhiteSpace() == true)
                {
                    item.Index.Index4 = Conversions.ToString(GridLookUpEditIndex4VorbContact.EditValue);
                }
                if (GridLookUpEditIndex5VorbContact.EditValue?.ToString().IsNotEmptyOrWhiteSpace() == true)
                {
                    item.Index.Index5 = Conversions.ToString(GridLookUpEditIndex5VorbContact.EditValue);
                }
                if (GridLookUpEditIndex6VorbContact.EditValue?.ToString().IsNotEmptyOrWhiteSpace() == true)
                {
                    item.Index.Index6 = Conversions.ToString(GridLookUpEditIndex6VorbContact.EditValue);
                }

                item.EndEdit();
            }
        }
    }
}
