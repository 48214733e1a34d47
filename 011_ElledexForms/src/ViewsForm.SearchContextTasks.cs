/*
 * Context-menu handlers for the search grid that turn the selected documents into links on an
 * activity or attachments of a new mail. Both task handlers call AddDocsInTaskAsLink, which
 * creates a new activity item or loads the one behind the focused main-grid row. It then tags each
 * existing document with the activity's task ID, adds a link entry per document and can open the
 * activity form. The mail handler collects the selected rows' paths into a MailItem.
 */
using OutlookHelper = Elledex.Core.OutlookHelper;
using Elledex.Core.Items;
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.IO;
using System.Windows.Forms;
using Elledex.Forms.FSXtraGrid;
using DevExpress.XtraBars;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraEditors;
using DevExpress.XtraGrid;
using DevExpress.Xpo;
using Elledex.Core;
using PostSharp.Patterns.Diagnostics;

namespace Elledex.Forms;

public partial class ViewsForm : RibbonForm
{
    [Log]
    private void ToolStripMenuItemNewTask_Click(object sender, EventArgs e)
    {
        // Passing null as the activity makes AddDocsInTaskAsLink create a new activity item
        // instead of loading one.
        AddDocsInTaskAsLink(null, GetSelectedDocPathFromGridControlSearch(),true);
    }

    [Log]
    private void ToolStripMenuItemTaskOpen_Click(object sender, EventArgs e)
    {
        AddDocsInTaskAsLink(GridViewMain.GetXPObjectFromGridViewFocusedRow<XPOActivity>(UnitOfWork1), GetSelectedDocPathFromGridControlSearch(), true);
    }

    [Log]
    private static void AddDocsInTaskAsLink(XPOActivity xpo, StringCollection docs, bool openTask)
    {
        try
        {
            // With no selected documents nothing happens: no activity is created, saved or opened.
            if (docs.Count >= 1)
            {
                ActivityItem activityItem;
                if (xpo.IsNull())
                {
                    activityItem = ActivityFormController.CreateActivityItem();
                    // If creation yields no item, the method stops before any document is tagged.
                    if (activityItem.IsNull())
                        return;
                }
                else
                    activityItem = OutlookHelper.OutlookController.GetActivityItemFromOlTask(xpo.EntryID);

                // Every document gets the same dictionary, so all share the activity's OITaskID as
                // their base parent ID.
                var elledexIdDictionary = new Dictionary<ElledexIDs.ElledexID, string> { { ElledexIDs.ElledexID.BaseParentId, activityItem.OITaskID } };
                foreach (var doc in docs)
                {
                    // Paths missing on disk are skipped silently, neither tagged nor linked.
                    if (!File.Exists(doc))
                        continue;
                    
                    ElledexIDs.SetElledexIDs(doc, elledexIdDictionary);
                    activityItem.ActivityEntries.AddNewLink(doc).User = Common.Benutzer;
                }
                
                // Only an activity loaded from an existing task is saved here; a newly created one
                // goes to ShowForm unsaved.
                if (xpo.IsNotNull())
                    OutlookHelper.OutlookController.SaveActivityItem(activityItem);
                
                if (openTask)
                    ActivityFormController.ShowForm(activityItem.EntryID, activityItem);
            }
        }
        catch (Exception ex)
        {
            ex.Show();
        }
    }

    [Log]
    private void ToolStripMenuItemNewEMail_Click(object sender, EventArgs e)
    {
        try
        {
            var item = new MailItem();
            var selectedRows = ((DevExpress.XtraGrid.Views.Grid.GridView)GridControlSearch.MainView).GetSelectedRows();
            foreach (var selRow in selectedRows)
            {
                // A failing row shows its error and the loop moves on, so the mail is still
                // created from the remaining rows, even with no attachments.
                try
                {
                    var docPath = GetDocPathFromGridControlSearch(selRow);
                    if (docPath.IsNotEmptyOrWhiteSpace() && File.Exists(docPath))
                        item.Attachments.Add(docPath);
                }
                catch (Exception ex)
                {
                    ex.Show();
                }
            }
            MailItemController.CreateEmail(item, false);
        }
        catch (Exception ex)
        {
            ex.Show();
        }
    }
}
