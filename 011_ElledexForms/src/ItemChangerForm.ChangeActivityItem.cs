/*
 * Applies the form's pending changes to one Outlook activity, looked up by its entry and store ID,
 * and saves it only when the edits actually changed it. AcceptChanges and BeginEdit run before any
 * field is set, and EndEdit runs before the Modified state is read, so that state reflects only
 * this pass. Blank editors leave their fields as they are. Every outcome is written with WriteLog,
 * and a missing activity or an exception also sets errorDuringOperation. A small helper stops a
 * lookup editor from taking typed text as its value.
 */
using System;
using System.Linq;
using DevExpress.Utils;
using DevExpress.XtraEditors;
using Elledex.Core;
using Elledex.Core.Items;
using Elledex.Core.OutlookHelper;
using PGK.Extensions;

namespace Elledex.Forms
{
    public partial class ItemChangerForm
    {
        /// <summary>A lookup of a field that isn't checked against the master data takes no typed text as its value here.</summary>
        private void DisableAcceptEditorTextAsNewValue(GridLookUpEdit edit) =>
            edit.Properties.AcceptEditorTextAsNewValue = DefaultBoolean.False;

        /// <summary>
        /// Changes one activity (task) like its contacts: the address fields that are filled in; with
        /// changeCats the categories to add and remove. Unless it is changed for its contact (fromContact),
        /// also the contact (contactToChange, with its user properties where updateUserVariables), the state,
        /// the responsible person, priority, due date, deadline and index values picked. Saved without status mails.
        /// </summary>
        public void ChangeActivityItem(XPOActivity oxa, bool changeCats, bool fromContact, ContactItem contactToChange, bool updateUserVariables)
        {
            if (oxa.IsNull()) return;
            string subject = oxa.Subject;
            try
            {
                var item = OutlookController.GetActivityItemFromOlTask(oxa.EntryID, null, false, oxa.GetStoreID());
                if (item.IsNull())
                {
                    WriteLog("Vorgang nicht gefunden: {0}".FormatWith(subject));
                    errorDuringOperation = true;
                    return;
                }

                item.AcceptChanges();
                item.BeginEdit();
                // The bound stops at the number of editors, so five editors update AdrField1 to
                // AdrField5 only.
                for (int adrFieldNumber = 1; adrFieldNumber <= Math.Min(8, adrFields.Count); adrFieldNumber++)
                {
                    // Writing only differing, non-blank text keeps an untouched activity
                    // unmodified, so it ends up skipped rather than saved.
                    if (adrFields[adrFieldNumber - 1].Text.IsNotEmptyOrWhiteSpace() && !Equals(item.AdrFields.GetValue("AdrField" + adrFieldNumber), adrFields[adrFieldNumber - 1].Text))
                        item.AdrFields.SetValue("AdrField" + adrFieldNumber, adrFields[adrFieldNumber - 1].Text);
                }

                if (changeCats && CatsToAdd.IsNotEmptyOrWhiteSpace())
                    item.Categories = Common.MergeCategories(item.Categories, CatsToAdd);
                // Prefixing ";" lets every name match as a whole entry: removing "A" from "A;B;"
                // gives ";A;B;", then ";B;", then "B;".
                if (changeCats && CatsToRemove.IsNotEmptyOrWhiteSpace())
                    CatsToRemove.Split(';').Where(k => k != "").ToList().ForEach(k => item.Categories = (";" + item.Categories).Replace(";" + k + ";", ";").Substring(1).Trim());

                if (!fromContact)
                {
                    if (contactToChange.IsNotNull())
                    {
                        item.ContactItem = contactToChange;
                        if (updateUserVariables && contactToChange.UserProperties.IsNotNull() && item.UserProperties.IsNotNull())
                        {
                            foreach (dsUserProperties.UserPropertyRow up in contactToChange.UserProperties)
                            {
                                // Single quotes are doubled for the DataTable filter syntax, so a
                                // name such as O'Neil becomes 'O''Neil'.
                                var rows = item.UserProperties.Select("Name = '{0}'".FormatWith((up.Name ?? "").Replace("'", "''")));
                                // Only properties that already exist on the activity are updated,
                                // and only the first matching row is changed.
                                if (rows.Length > 0 && !Equals(rows[0]["Value"], up.Value)) rows[0]["Value"] = up.Value;
                            }
                        }
                    }

                    var state = GridLookUpEditState.EditValue;
                    // The selection may match a state object, its ID as text or its name; with no
                    // match the current status stays.
                    if (state != null && state.ToString().IsNotEmptyOrWhiteSpace())
                        item.Status = masterData.States.FirstOrDefault(s => Equals(s, state) || s.ID.ToString() == state.ToString() || s.Name == state.ToString()) ?? item.Status;
                    if (GridLookUpEditZuständigkeit.EditValue?.ToString().IsNotEmptyOrWhiteSpace() == true)
                        item.VorgangZustaendig = GridLookUpEditZuständigkeit.EditValue.ToString();
                    // SelectedIndex is -1 when nothing is picked, and the index itself is stored
                    // as the importance.
                    if (GridLookUpEditPriorität.SelectedIndex >= 0)
                        item.Importance = GridLookUpEditPriorität.SelectedIndex;
                    // The pattern match skips a null value, so an empty date editor leaves the due
                    // date unchanged.
                    if (GridLookUpEditDuedate.EditValue is DateTime dueDate)
                        item.DueDate = dueDate;
                    if (GridLookUpEditDeadLine.EditValue is DateTime deadline)
                        item.Deadline = deadline;
                    var indexEdits = new[] { GridLookUpEditIndex1, GridLookUpEditIndex2, GridLookUpEditIndex3, GridLookUpEditIndex4, GridLookUpEditIndex5, GridLookUpEditIndex6 };
                    for (int i = 0; i < indexEdits.Length; i++)
                    {
                        // Editor i sets the property named Index1 to Index6 through reflection,
                        // and the null-conditional call skips a name the type lacks.
                        if (indexEdits[i]?.EditValue?.ToString().IsNotEmptyOrWhiteSpace() == true)
                            item.Index.GetType().GetProperty("Index" + (i + 1))?.SetValue(item.Index, indexEdits[i].EditValue.ToString());
                    }
                }

                item.EndEdit();
                if (item.State == Thinktecture.DataObjectModel.DataObjectStateType.Modified)
                {
                    OutlookController.SaveActivityItem(item, true, null, true);
                    WriteLog("Vorgang verarbeitet: {0}".FormatWith(subject));
                }
                else
                {
                    // An unchanged activity is only logged as skipped and does not set
                    // errorDuringOperation.
                    WriteLog("Vorgang übersprungen: {0}".FormatWith(subject));
                }
            }
            catch (Exception ex)
            {
                // The exception is kept and logged, and the method returns normally, so a caller's
                // loop continues with the next item.
                ex.Save();
                WriteLog("Vorgang Fehler: {0}{1} {2}".FormatWith(subject, Environment.NewLine, ex.Message));
                errorDuringOperation = true;
            }
        }
    }
}
