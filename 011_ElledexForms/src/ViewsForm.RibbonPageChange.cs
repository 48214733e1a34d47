/*
 * Handles the main form's ribbon page switches and runs one background check whose results are
 * shown as a message. The changing handler can veto a switch before it happens, and the two
 * changed handlers then adjust the grid, filters, search box and warnings for the page now
 * selected. Grid changes are wrapped in BeginUpdate/EndUpdate, so the grid repaints once after all
 * steps. Exceptions in the changed handlers are caught and passed to Save, so a failed page switch
 * does not reach the ribbon.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Diagnostics.CodeAnalysis;
using System.Reactive.Linq;
using System.Text.RegularExpressions;
using DevExpress.DataProcessing.InMemoryDataProcessor;
using DevExpress.Dashboard;
using DevExpress.XtraLayout;
using DevExpress.Utils;
using DevExpress.Utils.Html.Internal;
using DevExpress.Utils.Menu;
using DevExpress.Xpo;
using DevExpress.XtraBars;
using DevExpress.XtraTreeList;
using PGK.Extensions;
using DevExpress.XtraEditors.Repository;
using DevExpress.Utils.Extensions;
using DevExpress.Xpo.DB;
using Elledex.Core;
using Elledex.Core.Configuration;
using static Elledex.Core.Configuration.Views;
using Elledex.Core.Items;
using Elledex.Forms;
using Elledex.Enums;

using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System.Windows.Forms;
using DevExpress.XtraVerticalGrid.Rows;
using DevExpress.XtraBars.Ribbon;
using DevExpress.DashboardCommon;
using DevExpress.XtraPrinting;
using DevExpress.XtraVerticalGrid;
using Thinktecture.DataObjectModel;
using DevExpress.DashboardWin;
using Elledex.Transfer;
using DevExpress.Export;
using DevExpress.XtraPrintingLinks;
using System.Collections.Concurrent;
using DevExpress.XtraSpreadsheet.Commands;
using System.Runtime.CompilerServices;

namespace Elledex.Forms
{
public partial class ViewsForm

{
private void CheckContactIDsEmpty()
{
        try
        {
            // The check runs on a background scheduler, and ObserveOn moves its result back to the
            // form's synchronization context, because the message box must be shown on the UI
            // thread.
            Observable.Start(() => ApiSchema.PrüfeWereDocULete(Core.APIOI.ActiveSchema)).ObserveOn(this.GetCurrentSynchronizationContext()).Subscribe((IEnumerable<string> output) => PGK.Extensions.MiscellaneousExtension.ShowMsgBox(output, this));
        }
        catch (Exception ex)
        {
            // The Visual Basic project error is set and then cleared around Save, so the Err state
            // does not outlive this handler.
            ProjectData.SetProjectError(ex);
            ex.Save();
            ProjectData.ClearProjectError();
        }
}




private void RibbonControl1_SelectedPageChanging(object sender, RibbonPageChangingEventArgs e)
{
        if (Core.APIOI.IsSharepointOnlineModus)
        {

            // In SharePoint Online mode the archive tool page is blocked: setting Cancel keeps the
            // previous page selected after the user is told why.
            if (e.Page.Equals(RibbonPageArchiveTool))
            {
                this.ShowMsgBox(@"Diese Funktion wird derzeit nicht unterstützt. Sollten Sie diese Funktion nutzen wollen wenden Sie sich bitte an Northwind Systems!");
                e.Cancel = true;
            }
        }
}

private void RibbonControl1_SelectedPageChanged2(object sender, EventArgs e)
{


    try
    {
        if (RibbonControl1.SelectedPage.EqualsAny(RibbonPageOutlookSync))
        {
                try
                {

                    GridViewMain.BeginUpdate();
                    // SetView only runs when a different view is active, so reselecting the sync
                    // page does not reload the view.
                    if (currentView.Name != "Kontakte-Sync-Lokal")
                    {
                        SetView("Kontakte-Sync-Lokal");
                    }

                }
                finally
                {
                    GridViewMain.EndUpdate();
                }

            }
            else if (RibbonControl1.SelectedPage.Equals(RibbonPageArchiveTool) && Core.APIOI.FileModeIsActive)
            {
                // The warning's wording depends on the API type, but only when file mode is
                // active.
                if (Core.APIOI.APITyp == APIOI.Typ.WindreamProfessionel)
                {
                    this.ShowMsgBox($"Bitte prüfen Sie ob bei Verschiebeoperationen nach windream der Index6 befüllt ist, da dieser für den Dokumententyp genutzt wird.{"\r\n"}{"\r\n"}Ist der Index 6 im Vorgang nicht gepflegt, wird der Standard-windream-Dokumenten-/ Ordnertyp genutzt.");
                }
                else
                    this.ShowMsgBox($"Verschiebeoperationen mit dieser API sollten sich exakt an die im Handbuch beschrieben Anleitung halten!{"\r\n"}{"\r\n"}Bitte bedenken Sie, dass bei Verschieberoperationen auf ein Windreamlaufwerk der Index6 des Vorganges befüllt sein muss,{"\r\n"}wenn nicht der Standard-Dokumenttyp und bzw. oder Standard-Ordnertyp genutzt werden soll.",MessageBoxButtons.OK,MessageBoxIcon.Warning);
            }

    }
    catch (Exception ex)
    {
        ex.Save();
    }

}

private void RibbonControl1_SelectedPageChanged(object sender, EventArgs e)
{


    try
    {
        if (RibbonControl1.SelectedPage.EqualsAny(RibbonPageArchiveTool))
        {

            
            try
            {
                GridViewMain.BeginUpdate();
                // Grouping by folder path and then collapsing leaves the archive page showing one
                // closed row per folder.
                colFolderPath.Group();
                GridViewMain.CollapseAllGroups();

                ClearAllFilter();
                BarCheckItemActiveTasks.Checked = false;
                GridViewMain.ClearColumnsFilter();
                BarEditItemSearch.Enabled = false;
                // Focusing the first link fails if the item has no link; that failure is
                // swallowed, so the grid setup above still completes.
                try
                {
                    BarEditItemVorgangZuständig.Links[0].Focus();
                }
                catch (Exception ex)
                {
                    ProjectData.SetProjectError(ex);
                    ProjectData.ClearProjectError();
                }
            }
            finally
            {
                GridViewMain.EndUpdate();
            }

        }
        else
        {
            // Any page other than the archive tool turns the search box back on, undoing the
            // disable above.
            BarEditItemSearch.Enabled = true;
        }
            
    }
    catch (Exception ex)
    {
        ex.Save();
    }

}
}
}
