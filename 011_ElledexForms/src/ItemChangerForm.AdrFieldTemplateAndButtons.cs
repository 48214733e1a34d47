/*
 * Applies address-field templates to the form's lookup editors and handles the ribbon's Close and
 * Start buttons. For each configured address field with a non-blank label, the template from the
 * given address row selects the matching entries, filters the dropdown to them, clears a value no
 * template item contains, and may set a default. Start validates input, warns users who are
 * neither admin nor master-data users, resets the error flag, then runs contact work and activity
 * work when matching IDs exist.
 */
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraEditors.ViewInfo;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Grid;
using DevExpress.XtraGrid.Views.Grid.Drawing;
using Elledex.Core;
using static Elledex.Core.Common;
using static Elledex.Core.Configuration.Config.AdrFeldBezAndUser;
using Elledex.Core.Items;
using PGK.Extensions;
using System;
using System.ComponentModel;
using System.Linq;
using System.Windows.Forms;

namespace Elledex.Forms
{
    public partial class ItemChangerForm : RibbonForm
    {
        private void SetAdrFieldTemplateProperties(MasterData.AdrField adrFieldRow, int senderIndex)
        {
            try
            {
                if (adrFieldRow.IsNull()) { return; }
                foreach (var item in OIConfig.AdrFeld.AdrFeldBez.Where(x => x.Name.IsNotEmptyOrWhiteSpace()))
                {
                    // Item.Index is one-based while adrFields is zero-based, so index 1 maps to
                    // adrFields[0] and to the property name "AdrField1".
                    var adrFieldTemplate = adrFieldRow.GetAdrFieldTemplate(item.Index);
                    if (adrFieldTemplate.IsNull()) { continue; }
                    string adrFeldBez = "AdrField{0}".FormatWith(item.Index);
                    var gridLookUpEdit = adrFields[item.Index - 1].CastTo<GridLookUpEdit>();

                    if (adrFieldTemplate.ItemsString.IsNotEmpty())
                    {
                        GridView gridView = gridLookUpEdit.Properties.View;
                        // The field's list is read by building the property name, so index 3 reads
                        // masterData.AdrField3.
                        foreach (MasterData.AdrField row in ((BindingList<MasterData.AdrField>)masterData.GetPropertyValue(adrFeldBez)))
                        {
                            if (row.Name == "") { continue; }
                            // Every named row gets IsSelected rewritten, so marks from an earlier
                            // template do not linger.
                            bool isSelected = adrFieldTemplate.Items.Contains(row.Name);
                            row.IsSelected = isSelected;
                            if (isSelected)
                            {
                                Console.Write(row.Name, isSelected);
                            }
                        }

                        // Any earlier filter is cleared first; the IsSelected filter is applied
                        // only when the template lists items.
                        gridView.ClearColumnsFilter();
                        if (adrFieldTemplate.Items.Any())
                        {
                            gridView.ActiveFilterString = "[IsSelected] = True";
                        }
                        // The check is a case-insensitive substring match, so an item "Berlin
                        // Nord" keeps the value "berlin".
                        if (adrFieldTemplate.Items.Any(x => x.ContainsOrdinalIgnoreCase((string)gridLookUpEdit.EditValue)) == false)
                        {
                            gridLookUpEdit.EditValue = "";
                        }
                    }
                    // The field that triggered the call is skipped so the value just chosen there
                    // is not overwritten by its default.
                    if (item.Index != senderIndex)
                    {
                        var value = gridLookUpEdit.EditValue as string;
                        if (adrFieldTemplate.DefaultValue.IsNotEmpty() && !adrFieldTemplate.DefaultValue.EquivalentTo(value))
                        {
                            // The flag is set before the assignment, so it is already true when
                            // the default is applied.
                            isTemplateActivated = true;
                            gridLookUpEdit.EditValue = adrFieldTemplate.DefaultValue;
                        }
                    }
                }
            }
            catch (InvalidOperationException)
            {
            }
            catch (Exception ex)
            {
                ex.Show("");
            }
        }

        private void BarButtonItemClose_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            Close();
        }

        private void BarButtonItemStart_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            // Validation runs before the work starts, so pending edits in child controls are
            // committed or rejected first.
            ValidateChildren();
            if (BenutzerAbs.AdminModus == false && BenutzerAbs.MasterDataUser == false)
            {
                this.ShowMsgBox("Es werden nur die Vorgänge / Kontakte bearbeitet, für die Sie auch zuständig sind!", MessageBoxButtons.OK, MessageBoxIcon.Warning);
            }
            // The flag is reset before both runs, so an error from an earlier click does not carry
            // over.
            errorDuringOperation = false;
            if (ContactIDs.Any()) { DoWork(); }
            if (OITaskIDs.Any()) { DoWorkActivities(); }
        }
    }
}
