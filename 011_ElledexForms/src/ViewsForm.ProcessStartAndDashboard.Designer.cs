using System;
using System.Collections.Generic;
using Elledex.Core;
using Elledex.Core.Items;
using Elledex.Forms.FSXtraGrid;
using DevExpress.Dashboard.Designer;
using DevExpress.Map.Native;
using DevExpress.Utils.Extensions;
using DevExpress.XtraVerticalGrid;
using DevExpress.XtraVerticalGrid.Rows;
using System.ComponentModel;
using Thinktecture.DataObjectModel;

namespace Elledex.Forms;

public partial class ViewsForm : DevExpress.XtraBars.Ribbon.RibbonForm
{
    private void BarButtonItemProcessStart_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
    {
        try
        {
            DataObject dataObject = null;
            switch (FormViewType)
            {
                case var @case when @case.ToString().ToLower().Contains("task"):
                    var activity = GridViewMain.GetXPObjectFromGridViewFocusedRow<XPOActivity>(UnitOfWork1);
                    if (activity is null)
                    {
                        break;
                    }

                    dataObject = activity.TryGetActivityItem(true);
                    break;
                default:
                    {
                        switch (FormViewType)
                        {
                            case var case2 when case2.ToString().ToLower().Contains("contact"):
                                var contact = GridViewMain.GetXPObjectFromGridViewFocusedRow<XPOContact>(UnitOfWork1);
                                if (contact is null)
                                {
                                    break;
                                }

                                dataObject = contact.TryGetContactItem();
                                break;
                        }

                        break;
                    }
            }

            if (dataObject.IsNotNull())
            {
                ActivityEntry activityEntry = null;
                if (FormViewType.ToString().ToLower().Contains("task")
                    && DockPanelLesebereich.Visibility != DevExpress.XtraBars.Docking.DockVisibility.Hidden)
                {
                    activityEntry = ActivityEntriesGridView.GetFocusedRow() as ActivityEntry;
                }

                Common.ProcessStart(dataObject, activityEntry);
            }
        }
        catch (Exception ex)
        {
            ex.Show();
        }

        return;
    }

    private void BarButtonItemMultiDocument_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
    {
        var item = GridViewMain.GetXPObjectFromGridViewFocusedRow<XPOBaseItem>(UnitOfWork1);
        if (item is null)
        {
            new MultiDocForm().ShowDialog();
            return;
        }
        if (FormViewType.ToString().Contains("Contact"))
        {
            var f = new MultiDocForm();
            f.ContactItem = item.TryGetContactItem();
            f.ShowDialog();
            return;
        }

        if (FormViewType.ToString().Contains("Task"))
        {
            ActivityFormController.ShowFormAndCreateInfoDokument(item.EntryID, item.GetStoreID());
            return;
        }
    }

    private void LoadDashboardControl()
    {
        var item = GridViewMain.GetXPObjectFromGridViewFocusedRow<XPOBaseItem>(UnitOfWork1);
        if (item.IsNull()) return;
        if (FormViewType.ToString().Contains("Contact"))
        {
            if (DashboardControl1.IsNull())
            {
                DashboardControl1 = DashboardControl.Create(DockManager1, item.IsNotNull() ? item.CustomerID : "", item.IsNotNull() ? item.OIContactID : "", "");
                return;
            }

            DashboardControl1.LoadDashboard(item.IsNotNull() ? item.CustomerID : "", item.IsNotNull() ? item.OIContactID : "", "");
            return;
        }

        if (FormViewType.ToString().Contains("Task"))
        {
            var activity = item as XPOActivity;
            if (DashboardControl1.IsNull())
            {
                DashboardControl1 = DashboardControl.Create(DockManager1, activity?.CustomerID, activity?.OIContactID, activity?.OITaskID);
            }
            else
            {
                DashboardControl1.LoadDashboard(activity?.CustomerID, activity?.OIContactID, activity?.OITaskID);
            }
        }
    }

    /// <summary>
    /// collect the PrimaryKey of GridView's CheckMarksSelection of FormViewType Task
    /// </summary>
    private void SetTaskSelectionEntrieIds()
    {
        TaskSelectionEntryIDs = null;
        List<string> l = new();
        l.Add(GridViewMain.GetXPObjectFromGridViewFocusedRow<XPOBaseItem>(UnitOfWork1)?.EntryID);
        if (selection?.SelectedCount > 0)
        {
            selection.Selection.ToArray().ForEach(c => {
                var e = c as XPOBaseItem;
                l.Add(e?.EntryID);
            });
            TaskSelectionEntryIDs = l.ToArray();
        }
    }
}
