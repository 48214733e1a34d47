/*
 * Supplies part of the master data form: it fills the template lookup editor, closes the form from
 * a ribbon button, renumbers duplicate status rows, and converts between button items and the
 * grid's unbound columns. SetNewStatusID does nothing while refreshingGrid is set, and it sets
 * that flag around its own RefreshData call.
 */
using DevExpress.Utils;
using DevExpress.XtraBars;
using DevExpress.XtraEditors;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Base;
using DevExpress.XtraGrid.Views.Grid;
using Elledex.Core;
using Elledex.Core.Items;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Collections.Generic;
using System.Drawing;

namespace Elledex.Forms
{
    public partial class MasterDataForm : DevExpress.XtraBars.Ribbon.RibbonForm
    {
        private void LoadTemplates()
        {
            try
            {
                var l = new List<Template>();
                var templateFiles = PopupMenuTemplates.GetTemplateFiles(PopupMenuTemplates.TemplateTypes.Doc);
                // The null-based entry goes first, so the lookup has it even when no document
                // template files are found.
                l.Add(new Template(null));
                foreach (var templateFile in templateFiles)
                {
                    l.Add(new Template(templateFile));
                }
                RepositoryItemLookUpEditTemplates.DataSource = l;
            }
            catch (Exception ex)
            {
                // On failure the error is shown and DataSource keeps its earlier value.
                ex.Show("");
            }
        }

        private void BarButtonItemClose_ItemClick(object sender, ItemClickEventArgs e)
        {
            Close();
        }

        private void SetNewStatusID()
        {
            if (MasterDataBindingSource.DataMember == "States" && Conversions.ToBoolean(Operators.NotObject(refreshingGrid)))
            {
                var possibleStatus = false;
                // Only the first status is exempt: it always sets possibleStatus, so every later
                // row with ID 5 gets a fresh ID. For IDs 5, 2, 5, the first 5 stays and the third
                // row is renumbered.
                foreach (var status in MasterData.States)
                {
                    if (status.ID == 5 && possibleStatus)
                    {
                        status.ID = MasterData.GetNextStatusID();
                    }

                    else
                        possibleStatus = true;
                }

                refreshingGrid = true;
                GridViewMain.RefreshData();
                refreshingGrid = false;
            }
        }

        private void GridViewMain_CustomUnboundColumnData(object sender, CustomColumnDataEventArgs e)
        {
            // Only Button rows are handled, and for any other row e.Value is left as it was.
            if (e.Row is Core.Items.MasterData.Button button)
            {
                if (e.IsGetData && e.Column == colActivityBtnColor)
                {
                    // The color is stored on the button as an ARGB integer and is rebuilt as a
                    // Color for the editor.
                    e.Value = Color.FromArgb(button.Color);
                }
                else if (e.IsSetData && e.Column == colActivityBtnColor)
                {
                    button.Color = ((Color)e.Value).ToArgb();
                }
                else if (e.IsSetData && e.Column == colLongText)
                {
                    button.Text = Conversions.ToString(e.Value);
                }
                else if (e.IsGetData && e.Column == colLongText)
                {
                    e.Value = button.Text;
                }
                else if (e.IsSetData && e.Column == colShortCutSTRG)
                {
                    // Under Visual Basic comparison a null cell value equals 0, so clearing the
                    // cell stores 0 instead of converting the value.
                    if (Operators.ConditionalCompareObjectEqual(e.Value, 0, false))
                    {
                        button.ShortCutSTRG = 0;
                    }
                    else
                    {
                        button.ShortCutSTRG = Conversions.ToInteger(e.Value);
                    }
                }
                else if (e.IsGetData && e.Column == colShortCutSTRG)
                {
                    // A stored 0 is shown as an empty cell, which mirrors the setter above.
                    if (button.ShortCutSTRG == 0)
                    {
                        e.Value = (int?)null;
                    }
                    else
                    {
                        e.Value = (int?)button.ShortCutSTRG;
                    }
                }
            }
        }
    }
}
