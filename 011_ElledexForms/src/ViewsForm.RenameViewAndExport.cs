/*
 * Holds four toolbar and button handlers of the views form: renaming the current view, printing or
 * exporting selected activities, and starting the general print/import/export. The print and
 * export handlers share one path. They refuse to run while ActivityPrintExportForm reports a job
 * in progress, collect IDs from the main grid, narrow them to the checkbox selection, ask for
 * confirmation and then start ActivityPrintExportForm.ExportVorgaengeProcedure. Both clear the
 * selection in their finally block.
 */
using Elledex.Core;
using Elledex.Core.Items;
using DevExpress.XtraBars;
using DevExpress.XtraEditors;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using PostSharp.Patterns.Diagnostics;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using System.Windows.Forms;

// ReSharper disable AccessToModifiedClosure

namespace Elledex.Forms
{
    public partial class ViewsForm
    {
        private void cmdAnsichtUmbennen_Click(object sender, EventArgs e)
        {
            try
            {
                // The comparison is binary, so it is case-sensitive. Only a view named exactly
                // "Standard" is blocked, and only while the selected link lies in the views group.
                if (Operators.CompareString(currentView.Name, "Standard", false) == 0
                    && NavBarControl1.SelectedLink.Group == NavBarGroupAnsichten)
                {
                    this.ShowMsgBox(
                        "Die Standard-Ansicht kann nicht umbenannt werden !", MessageBoxButtons.OK, MessageBoxIcon.Hand);
                }
                else
                {
                    // The prompt's default text is the current name. The result is trimmed, so a
                    // blank entry comes back as an empty string.
                    string msg = Strings.Trim(Inputbox.Prompt(StringExtensions.FormatWith(
                            "Bitte geben Sie den neuen Namen für die Ansicht {0} ein:", currentView.Name),
                        StringExtensions.FormatWith("Ansicht {0} umbenennen", currentView.Name), currentView.Name, this, false));

                    // An empty result means nothing is saved. SpeicherAnsicht gets the new name
                    // and the clicked button, so the sender must be a SimpleButton or the cast
                    // throws.
                    if (Operators.CompareString(msg, "", false) != 0) this.SpeicherAnsicht(msg, (SimpleButton)sender);
                }
            }
            catch (Exception ex)
            {
                // Records the error in the Visual Basic Err state around the display, then clears
                // it again.
                ProjectData.SetProjectError(ex);
                Common.ShowError(ex, true, "");
                ProjectData.ClearProjectError();
            }
        }

        private void BarButtonItemPrintActivities_ItemClick(object sender, ItemClickEventArgs e)
        {
            try
            {
                // Only one print or export job may run at a time, whether started from this
                // handler or from the export handler.
                if (ActivityPrintExportForm.IsPrinterExportActive)
                {
                    this.ShowMsgBox("Ein Export- / Druckvorgang ist bereits aktiv!");
                }
                else
                {
                    var vorgänge =
                        GridViewMain.GetSelectedOrFilteredEntryIDs<XPOActivity>(UnitOfWork1);

                    // With checkbox selections present, the grid result is cut down to the IDs in
                    // both lists. For example, grid {"1","2","3"} and selection {2,5} give {"2"}.
                    // With no selection, the full grid result is kept.
                    if (selection?.SelectedCount > 0)
                    {
                        var ids = selection.Selection.ToArray();
                        var itemList = new List<string>();

                        ids.ForEach(id =>
                        {
                            var idString = id.ToString();
                            if (vorgänge.Contains(idString)) itemList.Add(idString);
                        });

                        vorgänge = itemList.ToArray();
                    }

                    if (this.ShowMsgBox(
                            StringExtensions.FormatWith("Möchten Sie wirklich {0} Vorgänge drucken?", vorgänge.Count()),
                            buttons: MessageBoxButtons.YesNo, icon: MessageBoxIcon.Question) == DialogResult.Yes)
                    {
                        // The handler waits at most one second. The job keeps running after that.
                        // An exception thrown inside that second reaches the catch block as an
                        // AggregateException.
                        Task.Run(() => ActivityPrintExportForm.ExportVorgaengeProcedure(vorgänge, true)).Wait(1000);
                    }
                }
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                MiscellaneousExtension.Show(ex, "");
                ProjectData.ClearProjectError();
            }
            finally
            {
                // Runs on every path, including a declined prompt or an active job, so the
                // checkbox selection is always reset afterwards.
                BarButtonItemSelectionClear.PerformClick();
            }
        }

        private void BarButtonItemExportFiles_ItemClick(object sender, ItemClickEventArgs e)
        {
            try
            {
                if (ActivityPrintExportForm.IsPrinterExportActive)
                {
                    this.ShowMsgBox("Ein Export- / Druckvorgang ist bereits aktiv!");
                }
                else
                {
                    var vorgänge =
                        GridViewMain.GetSelectedOrFilteredEntryIDs<XPOActivity>(UnitOfWork1);

                    if (selection?.SelectedCount > 0)
                    {
                        var ids = selection.Selection.ToArray();
                        var itemList = new List<string>();

                        ids.ForEach(id =>
                        {
                            var idString = id.ToString();
                            if (vorgänge.Contains(idString)) itemList.Add(idString);
                        });

                        vorgänge = itemList.ToArray();
                    }

                    if (this.ShowMsgBox(
                            StringExtensions.FormatWith("Möchten Sie wirklich {0} Vorgänge exportieren?",
                                vorgänge.Count()), buttons: MessageBoxButtons.YesNo,
                            icon: MessageBoxIcon.Question) ==
                        DialogResult.Yes)
                    {
                        // The second argument is false here and true in the print handler; that
                        // flag is the only difference in the call.
                        Task.Run(() => ActivityPrintExportForm.ExportVorgaengeProcedure(vorgänge, false)).Wait(1000);
                    }
                }
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                MiscellaneousExtension.Show(ex, "");
                ProjectData.ClearProjectError();
            }
            finally
            {
                BarButtonItemSelectionClear.PerformClick();
            }
        }

        [Log]
        private void BarButtonItemExport_ItemClick(object sender, ItemClickEventArgs e)
        {
            // Filters are cleared only when rows are checked in the selection.
            if (selection?.SelectedCount > 0)
            {
                ClearAllFilter();
            }

            // PrintImportExport is not called directly in the handler; it is handed to
            // StartNewDelayed with an argument of 1000.
            Task.Factory.StartNewDelayed(1000, () => { PrintImportExport(); });
        }
    }
}
