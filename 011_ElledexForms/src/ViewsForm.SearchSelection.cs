/*
 * Works with the rows of the search result grid. It gathers the file paths of the selected rows,
 * and it opens or filters activities by the task IDs taken from the focused row. It also switches
 * the search context menu on or off with the search-complete flag. Exceptions are caught and shown
 * to the user rather than thrown to callers.
 */
using Elledex.Forms.FSXtraGrid;
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.ComponentModel;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraEditors;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Base;
using DevExpress.XtraGrid.Views.Grid;
using DevExpress.Xpo;
using DevExpress.XtraBars.Ribbon;
using DevExpress.Spreadsheet.Model;
using DevExpress.XtraRichEdit;
using DevExpress.XtraRichEdit.Services;
using DevExpress.XtraNavBar;
using DevExpress.XtraTreeList;
using DevExpress.XtraVerticalGrid;
using DevExpress.XtraGrid;
using DevExpress.XtraTreeList.Nodes;
using DevExpress.XtraBars;
using Elledex.Contracts;
using Elledex.Core;
using Elledex.Core.Items;
using PGK.Extensions;
using Elledex.SearchEngine;
using PostSharp.Patterns.Diagnostics;
using DevExpress.XtraGrid.Views.Grid.ViewInfo;
using System.Reactive;

namespace Elledex.Forms
{
    public partial class ViewsForm : RibbonForm
    {
        /// <summary>
        /// Keeps only paths that are not blank and point to an existing file, and drops the rest
        /// without notice. If an exception occurs, it is shown and the paths collected up to then
        /// are still returned.
        /// </summary>
        private StringCollection GetSelectedDocPathFromGridControlSearch()
        {
            StringCollection asPath = new StringCollection();

            try
            {
                {
                    // GetSelectedRows gives row handles, and GetDocPathFromGridControlSearch turns
                    // each handle into a document path.
                    int[] rowHandle = GridControlSearch.MainView.As<GridView>().GetSelectedRows();

                    foreach (int row in rowHandle)
                    {
                        string docPath = GetDocPathFromGridControlSearch(row);

                        if (docPath.IsNotEmptyOrWhiteSpace() && File.Exists(docPath))
                        {
                            asPath.Add(docPath);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ex.Show();
            }

            return asPath;
        }

        private void ToolStripMenuItemTaskFindOpen_Click(object sender, EventArgs e)
        {
            try
            {
                List<string> asTaskID = GetOITaskIDFromTable();

                // An empty list means the focused row gave no task ID to work with.
                if (asTaskID.Count == 0)
                {
                    this.ShowMsgBox("Zu diesem Dokument ist keine Vorgangs-ID hinterlegt.");
                }
                else
                {
                    if (asTaskID.Count == 1)
                    {
                        // With exactly one ID, the activity is looked up through UnitOfWork1. A
                        // null result shows a message and stops before any form is opened.
                        XPOActivity actTask = UnitOfWork1.GetActivityByTaskID(asTaskID.FirstOrDefault());

                        if (actTask.IsNull())
                        {
                            this.ShowMsgBox("Zu der Vorgangs-ID '{0}' konnte kein Vorgang gefunden werden.".FormatWith(asTaskID.FirstOrDefault()));

                            return;
                        }

                        ActivityFormController.ShowForm(actTask.EntryID, actTask.GetStoreID());
                    }
                    else
                    {
                        string strSearch = "";

                        foreach (string taskID in asTaskID)
                        {
                            // A null ID becomes an empty string. Doubling single quotes stops an
                            // ID like O'Hara from ending the quoted literal early.
                            string escapedTaskID = (taskID ?? "").Replace("'", "''");

                            // The first ID starts the expression and each later one adds an OR
                            // clause. For example, IDs A and B give "OITaskID = 'A' OR OITaskID =
                            // 'B'".
                            if (!strSearch.IsNotEmpty())
                            {
                                strSearch = "OITaskID = '{0}'".FormatWith(escapedTaskID);
                            }
                            else
                            {
                                strSearch += " OR OITaskID = '{0}'".FormatWith(escapedTaskID);
                            }
                        }

                        // The expression replaces any filter already set on the main grid's
                        // colVorgangID column.
                        GridViewMain.Columns[colVorgangID.FieldName].FilterInfo = new ColumnFilterInfo(strSearch);
                    }
                }
                
            }
            catch (Exception ex)
            {
                Common.ShowError(ex, true, "");
            }
        }

        /// <summary>
        /// An entry can be null when the focused cell holds no string.
        /// </summary>
        private List<string> GetOITaskIDFromTable()
        {
            List<string> asTaskID = new List<string>();

            {
                ValueCallback<string> addTaskID = new ValueCallback<string>((taskID) => { asTaskID.Add(taskID); });

                // When the search grid shows a view other than GridViewSearch, the ID is read from
                // that view's OITaskID column, and only if such a column exists. Otherwise the
                // focused row's keyword is used as the task ID.
                if (GridControlSearch.MainView != GridViewSearch)
                {
                    if (GridControlSearch.MainView.As<GridView>().Columns.ColumnByFieldName("OITaskID").IsNotNull())
                    {
                        string oiTaskID = GridControlSearch.MainView.As<GridView>().GetFocusedRowCellValue("OITaskID") as string;

                        addTaskID(oiTaskID);
                    }
                }
                else
                {
                    string keyword = GridViewSearch.GetFocusedRowCellValue(colKeyword) as string;

                    addTaskID(keyword);
                }
            }

            return asTaskID;
        }

        private void ContextMenuStripSearch_Opening(object sender, CancelEventArgs e)
        {
            // The whole menu stays disabled while flagSearchComplete is false.
            ContextMenuStripSearch.Enabled = flagSearchComplete;
        }
    }

}
