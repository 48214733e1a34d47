/*
 * Narrows the main grid to contacts with a non-empty OIContactID, within any filter the user
 * already set, and collects their IDs. After the user confirms, it starts an asynchronous ID
 * cleanup through ContactPropertiesHelper and shows a progress form. The helper's events update
 * and hide that form on the UI thread, and completion starts a full re-index.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Elledex.Core;
using Elledex.Core.Items;
using Elledex.Enums;
using DevExpress.XtraBars;
using DevExpress.XtraBars.Ribbon;

namespace Elledex.Forms;

public partial class ViewsForm : RibbonForm
{
    private void BarButtonItemCleanUPContactIDs_ItemClick(object sender, ItemClickEventArgs e)
    {
        // The user's filter is saved so the finally block can put it back after either answer or
        // an exception.
        string userFilter = GridViewMain.ActiveFilterString;
        try
        {
            string contactIdFilter = "Not (IsNullOrEmpty([OIContactID]))";
            if (userFilter.IsNotEmpty())
            {
                // For example, a user filter "[City] = 'X'" becomes "([City] = 'X') And Not
                // (IsNullOrEmpty([OIContactID]))"; the parentheses keep any Or inside the user
                // filter from binding to the ID test.
                contactIdFilter = @"({0}) And {1}".FormatWith(userFilter, contactIdFilter);
            }

            GridViewMain.GetSelectedRows();
            GridViewMain.ActiveFilterString = contactIdFilter;
            // The IDs are read while the combined filter is active, so both the count in the
            // prompt and the cleanup set include only rows with an ID.
            IEnumerable<string> selectedOrFilteredOIContactIDs = GridViewMain.GetSelectedOrFilteredOIContactIDs<XPOContact>(UnitOfWork1);
            if (ControlExtension.ShowMsgBox(this, @"{0}{1}{1}Dies ist eine BETA-Funktion und sollte nur genutzt werden wenn Sie eine Sicherung Ihrer Daten haben!{1}{1}Bitte beachten Sie, dass nur die Kontakte aktualisiert werden können, in denen Sie volle Änderungsrechte haben!{1}{1}Auch sollte sichergestellt sein, dass alle Vorgangsordner im Zugriff sind!{1}{1}".FormatWith(base.Text, "\r\n") + "Dieser Vorgang kann längere Zeit in Anspruch nehmen!" + "\r\n".Repeat(2) + @"Möchten Sie jetzt {0} Kontakt(e) bearbeiten?".FormatWith(selectedOrFilteredOIContactIDs.Count()), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) == DialogResult.Yes)
            {
                contactPropertiesChanger = new ContactPropertiesHelper();
                contactPropertiesChanger.CleanUpOIContactIDsAsync((ICollection<string>)selectedOrFilteredOIContactIDs);
                ShowProgressBar(selectedOrFilteredOIContactIDs.Count(), @"Kontakt-IDs bereinigen");
            }
        }
        catch (Exception ex)
        {
            ex.Show();
        }
        finally
        {
            GridViewMain.ActiveFilterString = userFilter;
        }
    }

    private void contactPropertiesHelper_Completed(object sender, EventArgs e)
    {
        try
        {
            Action action = delegate
            {
                frmProgressBar!.RunInUIThread(() =>
                {
                    frmProgressBar!.Hide();
                });
                // Indexing starts after the hide request, so it covers the contacts the cleanup
                // changed.
                Indexer.StartIndexAll();
            };
            action();
        }
        catch (Exception)
        {
        }
    }

    private void contactPropertiesHelper_MessageSaved(object sender, EventArgs e)
    {
        try
        {
            Action action = delegate
            {
                frmProgressBar!.RunInUIThread(() =>
                {
                    frmProgressBar!.SetMessage("Nachricht erfolgreich in Kontakt gespeichert", LogicalOperationCodes.SystemMessage);
                });
            };
            action();
        }
        catch (Exception)
        {
        }
    }

    private void frmProgressBar_FormClosed(object sender, FormClosedEventArgs e)
    {
        // Disposes the closed form and clears the field so it holds no disposed instance.
        frmProgressBar.Dispose();
        frmProgressBar = null;
    }
}
