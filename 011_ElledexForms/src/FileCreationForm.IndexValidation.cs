/*
 * Handles the form's subject, file-name and index lookup events: the subject button derives a file
 * name, later edits mark the existing file name as kept, and validating an index lookup applies
 * the selected index row's template. The template pass walks index slots 1 to 6, filters each
 * slot's lookup by its list's selection string, clears a focused entry that matches no row, and
 * fills empty slots with defaults. Applying a default raises isTemplateActivated, so the
 * validating handler below does nothing during ValidateChildren, and the method recurses on the
 * newly selected row instead.
 */
using PGK.Extensions;
using System;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Data.Filtering;
using DevExpress.Utils;
using DevExpress.Xpo;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors.DXErrorProvider;
using DevExpress.XtraLayout;
using DevExpress.XtraLayout.Utils;

namespace Elledex.Forms
{
    public partial class FileCreationForm : DevExpress.XtraEditors.XtraForm
    {
        private void TextEditSubject_ButtonClick(object sender, ButtonPressedEventArgs e)
        {
            if (TextEditSubject.Text.IsNotEmpty())
            {
                // Example: subject "Q3 report" becomes file name "Q3_report"; an empty subject
                // leaves the file name untouched.
                TextEditFileName.Text = TextEditSubject.Text.Replace(" ", "_");
            }
        }

        private void TextEditFileName_Subject_EditValueChanged(object sender, EventArgs e)
        {
            // Changes count only once flagShown is set; from then on any value change keeps the
            // existing file name.
            if (flagShown)
            {
                FileNameOptions.UseExistingFileName = true;
            }
        }

        private void IndexGridLookUpEdit_Validating(object sender, System.ComponentModel.CancelEventArgs e)
        {
            // While the flag is set, this handler does nothing and leaves the flag unchanged.
            if (!isTemplateActivated)
            {
                try
                {
                    var lookUpEdit = (GridLookUpEdit)sender;
                    // A null old value counts as empty text, so an empty editor that had no value
                    // is no change; a DBNull old value always counts as a change.
                    if (lookUpEdit.OldEditValue is DBNull || !Equals(lookUpEdit.OldEditValue ?? "", lookUpEdit.Text))
                    {
                        SetIndexTemplateProperties(lookUpEdit.GetSelectedDataRow() as Core.Items.MasterData.Index);
                    }
                }
                catch (Exception ex)
                {
                    Core.Common.ShowError(ex, true, "");
                }
                finally
                {
                    // Clears the flag raised inside SetIndexTemplateProperties once the whole
                    // template pass, including its recursion, has finished.
                    isTemplateActivated = false;
                }
            }
        }

        /// <summary>
        /// Prüft, ob ein index eine Liste oder Zeichenkette ist und prüft anhand des inhaltes in einer magic string variable
        /// ob die allg Filter zutreffen. Auf dieser Grundlage wird hinterher ein Filter für den indexgridlookupedit erstellt.
        /// Falls vorherige eingaben zutreffen, wird auf Grundlage der als context vorgegebenen magic string variable der gridlookupedit
        /// gefiltert
        /// </summary>
        /// <param name="indexRow"></param>
        private void SetIndexTemplateProperties(Core.Items.MasterData.Index indexRow, bool disableDefaultValue = false)
        {
            try
            {
                if (indexRow.IsNull())
                {
                    return;
                }

                // Slot n reads the row's property "Index{n}" and the child control
                // "Index{n}GridLookUpEdit", so slot 3 uses Index3 and Index3GridLookUpEdit.
                var indexNumber = 1;

                do
                {
                    var indexList = (Core.Items.MasterData.IndexList)indexRow.GetPropertyValue("Index" + indexNumber.ToString());
                    var indexLookupEditor = ((Control)ElledexItemFormLayoutControl).Controls["Index{0}GridLookUpEdit".FormatWith(indexNumber.ToString())].CastTo<GridLookUpEdit>();
                    // The slot numbered IndexIsFirma is never filtered, cleared or given a
                    // default.
                    if (indexNumber != Core.Common.OIConfig.Documents.IndexIsFirma && indexList.IsNotNull() && indexList.SelectionString.IsNotEmpty())
                    {
                        Utils.SetIndexGridLookUpEditFilter(indexLookupEditor, indexList.SelectionString, false, true);

                        // checked invalid case
                        if (indexLookupEditor.Text != "" & !disableDefaultValue)
                        {
                            bool wmetaValueExists = false;
                            // Wenn kein wert im index vorhanden ist, wird dieser leer gesetzt.
                            var loopTo = indexLookupEditor.Properties.View.RowCount - 1;
                            // Linear scan over the filtered view's rows, comparing each Name cell
                            // with the editor's text.
                            for (int i = 0; i <= loopTo; i++)
                            {
                                if (Equals(indexLookupEditor.Properties.View.GetRowCellValue(i, "Name"), indexLookupEditor.Text))
                                {
                                    wmetaValueExists = true;
                                    break;
                                }
                            }

                            // Only the focused editor is cleared, so values in other slots that
                            // the new filter excludes stay as they are.
                            if (indexLookupEditor.EditorContainsFocus && !wmetaValueExists && !(indexNumber == Core.Common.OIConfig.Documents.IndexIsFirma))
                            {
                                // Eingabe ist nicht valide, Eingabefeld leer setzen
                                indexLookupEditor.EditValue = "";
                                indexLookupEditor.DoValidate();
                            }
                        }
                    }

                    // With RefreshIndex true, defaults replace existing values as well, not only
                    // empty ones.
                    if (indexLookupEditor.Text.IsEmpty() | (Core.Common.OIConfig.Documents.RefreshIndex == true))
                    {
                        // only if the control has no value add the default value
                        if (!disableDefaultValue && !Core.Common.OIConfig.Documents.IndexIsFirma.Equals(indexNumber) && indexList.IsNotNull())
                        {
                            if (indexList.DefaultValue.IsNotEmpty() && indexList.DefaultValue != indexLookupEditor.EditValue as string)
                            {
                                // Set before changing EditValue so the Validating handler ignores
                                // the validation that ValidateChildren raises; the recursion below
                                // applies the new row's template instead.
                                isTemplateActivated = true;
                                indexLookupEditor.EditValue = indexList.DefaultValue;
                                ValidateChildren();
                                SetIndexTemplateProperties(indexLookupEditor.GetSelectedDataRow() as Core.Items.MasterData.Index);
                            }
                        }
                    }

                    indexNumber += 1;
                }
                while (indexNumber <= 6);
            }

            catch (Exception ex)
            {
                // A failure, such as an Index property that is not an IndexList, ends the loop
                // early, and slots already processed keep their changes.
                Core.Common.ShowError(ex, true, "");
            }
        }
    }
}
