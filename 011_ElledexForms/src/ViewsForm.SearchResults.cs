using System;
using System.Data;
using DevExpress.Utils;
using DevExpress.XtraBars.Docking;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Grid;
using Elledex.Core;
using Microsoft.VisualBasic.CompilerServices;

namespace Elledex.Forms
{
    public partial class ViewsForm
    {
        private delegate void delSearchNewResults(DataTable searchNewResults);

        /// <summary>
        /// Runs on the thread that produced the table and hands it to searchNewResultsSub on the UI
        /// thread without waiting for it to finish.
        /// </summary>
        private void searchNewResultsDel(DataTable searchNewResults)
        {
            try
            {
                // Aufruf an UI-Thread weiterleiten und im UI-Thread ausführen:
                var d = new delSearchNewResults(searchNewResultsSub);
                // BeginInvoke only queues the call, so this returns at once; an exception raised
                // while queuing is caught and saved rather than shown.
                BeginInvoke(d, new object[] { searchNewResults });
            }
            catch (Exception e)
            {
                e.Save();
            }
        }

        private void searchNewResultsSub(DataTable searchNewResults)
        {
            try
            {
                // Wrapping the swap in Begin/EndDataUpdate keeps the view from refreshing until
                // the new table is bound.
                GridViewSearch.BeginDataUpdate();
                GridControlSearch.DataSource = searchNewResults;
                GridViewSearch.EndDataUpdate();
            }
            catch (Exception e)
            {
                e.Save();
            }
        }

        private delegate void delSearch(DataTable results);

        /// <summary>
        /// Marshals the finished search result to searchComplete on the UI thread, the same way
        /// searchNewResultsDel does for interim results.
        /// </summary>
        private void search_SearchCompleted(DataTable results)
        {
            var d = new delSearch(searchComplete);
            try
            {
                // Aufruf an UI-Thread weiterleiten und im UI-Thread ausführen:
                BeginInvoke(d, new object[] { results });
            }
            catch (Exception e)
            {
                e.Save();
            }
        }

        private void searchComplete(DataTable results)
        {
            try
            {
                // The status is reset first, so it is cleared even when the grid or its view is
                // null and nothing is bound.
                UpdateSearchStatus(false);

                if (!GridControlSearch.IsNull() && !(GridControlSearch.MainView.IsNull()))
                {
                    GridControlSearch.MainView.BeginDataUpdate();
                    // The previously bound table is disposed and unbound before the new one is
                    // assigned.
                    if (GridControlSearch.DataSource != null)
                    {
                        ((IDisposable)GridControlSearch.DataSource).Dispose();
                        GridControlSearch.DataSource = null;
                    }

                    GridControlSearch.DataSource = results;
                    GridControlSearch.MainView.EndDataUpdate();

                    // The saved layout is restored only on the first completed search; the flag
                    // then stays true, so later results keep the user's current layout.
                    if (Conversions.ToBoolean(Operators.NotObject(restoreGridControlSearchDone)))
                    {
                        ((GridView)GridControlSearch.MainView).RestoreLayoutFromXml(false, APIOI.SearchIsActive);
                        restoreGridControlSearchDone = true;
                    }

                    // Runs after the layout restore, so every column ends up with grouping,
                    // sorting and a "contains" auto filter with Excel-style popup.
                    foreach (GridColumn column in ((GridView)GridControlSearch.MainView).Columns)
                    {
                        column.OptionsColumn.AllowGroup = DefaultBoolean.True;
                        column.OptionsColumn.AllowSort = DefaultBoolean.True;
                        column.OptionsFilter.AllowAutoFilter = true;
                        column.OptionsFilter.AutoFilterCondition = AutoFilterCondition.Contains;
                        column.OptionsFilter.ImmediateUpdateAutoFilter = true;
                        column.OptionsFilter.FilterPopupMode = FilterPopupMode.Excel;
                    }

                    // Only an auto-hidden panel is slid out; a docked or hidden panel keeps its
                    // state.
                    if (DockPanelSearch.Visibility == DockVisibility.AutoHide)
                    {
                        // Dock-Panel kurz sichtbar machen (wichtig)
                        DockPanelSearch.Visibility = DockVisibility.Visible;
                        DockPanelSearch.Visibility = DockVisibility.AutoHide;
                        // Dock-Panel anzeigen
                        DockPanelSearch.ShowSliding();
                    }

                    SetIcons();

                    LoadPreviewFromSearch();
                }
            }
            catch (Exception e)
            {
                // Errors here are shown to the user, while the marshalling methods only save them.
                e.Show();
            }
            finally
            {
                // Set in finally, so the flag is true even after an exception or when the grid is
                // null.
                flagSearchComplete = true;
            }
        }
    }
}
