/*
 * Narrows the index lookup dropdowns to values present in the main grid, and turns the ribbon's
 * start and end date boxes into a filter on the due date column. When an index editor opens,
 * ShowingEditor matches it to one of six index columns, collects that column's distinct values and
 * gives the lookup view an IN filter. DateFilterChanged builds a half-open date range, treating
 * years below 2000 as an unset bound. SetDateWV and SetDateNächsten4Wochen set the date boxes to
 * preset ranges inside a BeginDataUpdate/EndDataUpdate pair on the main grid.
 */
using System;
using System.Runtime.CompilerServices;
using System.Threading;
using System.Windows.Forms;
using Elledex.Core;
using Microsoft.VisualBasic.CompilerServices;
using BandedGridView = DevExpress.XtraGrid.Views.BandedGrid.BandedGridView;

namespace Elledex.Forms
{
    public partial class ViewsForm : DevExpress.XtraBars.Ribbon.RibbonForm
    {
        #region Indexsuche

        private void BarEditItemIndex1_ShowingEditor(object sender, DevExpress.XtraBars.ItemCancelEventArgs e)
        {
            try
            {
                if (GridViewMain.RowCount > 0)
                {
                    var gridLookUpEditIndex = (DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit)NewLateBinding.LateGet(sender, null, "Edit", new object[] {}, null, null, null);
                    // A filter already set on the lookup view is kept, so the value list is built
                    // only the first time the editor opens.
                    if (gridLookUpEditIndex.View.ActiveFilterString.IsNotEmptyOrWhiteSpace()) return;
                    var gridColumn = default(DevExpress.XtraGrid.Columns.GridColumn);
                    // Each of the six repository items maps to its own index column; an editor
                    // matching none leaves gridColumn null.
                    if (gridLookUpEditIndex == RepositoryItemGridLookUpEditIndex1)
                    {
                        gridColumn = colIndex1;
                    }
                    else if (gridLookUpEditIndex == RepositoryItemGridLookUpEditIndex2)
                    {
                        gridColumn = colIndex2;
                    }
                    else if (gridLookUpEditIndex == RepositoryItemGridLookUpEditIndex3)
                    {
                        gridColumn = colIndex3;
                    }
                    else if (gridLookUpEditIndex == RepositoryItemGridLookUpEditIndex4)
                    {
                        gridColumn = colIndex4;
                    }
                    else if (gridLookUpEditIndex == RepositoryItemGridLookUpEditIndex5)
                    {
                        gridColumn = colIndex5;
                    }
                    else if (gridLookUpEditIndex == RepositoryItemGridLookUpEditIndex6)
                    {
                        gridColumn = colIndex6;
                    }

                    // Keeps only values that are not DBNull, not blank and start with an uppercase
                    // letter. Single quotes are doubled, so "Alpha", "beta" and "O'Neil" give "[F]
                    // IN('Alpha', 'O''Neil')". If no value qualifies, Remove gets a negative
                    // length and throws, which the catch below records.
                    Func<object[], string> filter = (w) =>
                    {
                        var filterString = "";
                        foreach (var z in w)
                        {
                            if (z != DBNull.Value && StringExtensions.IsNotEmptyOrWhiteSpace(z.ToString()) && System.Globalization.CharUnicodeInfo.GetUnicodeCategory(z.ToString()[0]) == System.Globalization.UnicodeCategory.UppercaseLetter)
                                filterString += "'" + z.ToString().Replace("'", "''") + "'" + ", ";
                        }

                        return '[' + gridColumn.FieldName + "] IN(" + filterString.Remove(filterString.Length - 2) + ')';
                    };

                    // In server mode the distinct values arrive through a callback. The loop below
                    // pumps the message queue every 10 ms until the callback has stored the array.
                    if (GridViewMain.DataController.IsServerMode)
                    {
                        object[] column = null;
                        GridViewMain.DataController.GetUniqueColumnValues(gridColumn.FieldName, -1, true, false, delegate(object values)
                        {
                            column = values as object[];
                        });
                        while (!ObjectExtensions.IsNotNull<object[]>(column))
                        {
                            Application.DoEvents();
                            Thread.Sleep(10);
                        }

                        gridLookUpEditIndex.View.ActiveFilterString = filter.Invoke(column);
                    }
                    else
                    {
                        // Without server mode a null callback is passed, and the distinct values
                        // are returned directly.
                        gridLookUpEditIndex.View.ActiveFilterString = filter.Invoke(GridViewMain.DataController.GetUniqueColumnValues(gridColumn.FieldName, -1, true, false, null));
                    }
                }
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                ex.Save();
                ProjectData.ClearProjectError();
            }
        }

        #endregion

        #region Datum

        private void DateFilterChanged(object sender, EventArgs e)
        {
            try
            {
                var fieldName = colDueDate.FieldName;
                var startDate = Conversions.ToDate(BarEditItemStartDate.EditValue);
                var endDate = Conversions.ToDate(BarEditItemEndDate.EditValue);

                // When the range is inverted, the other box is set to the value of the box that
                // raised the event, and no filter is applied on this call.
                if (DateTime.Compare(startDate, endDate) > 0 || DateTime.Compare(endDate, startDate) < 0)
                {
                    if (ReferenceEquals(sender, BarEditItemStartDate))
                        BarEditItemEndDate.EditValue = RuntimeHelpers.GetObjectValue(BarEditItemStartDate.EditValue);
                    else
                        BarEditItemStartDate.EditValue = RuntimeHelpers.GetObjectValue(BarEditItemEndDate.EditValue);
                    return;
                }

                var start = string.Format("{0}-{1}-{2}", startDate.Year, startDate.Month, startDate.Day);
                // Moving the end one day forward and comparing with < includes the whole end day.
                // The year checks below use this shifted end date.
                endDate = endDate.AddDays(1);
                var end = string.Format("{0}-{1}-{2}", endDate.Year, endDate.Month, endDate.Day);
                string filter;
                // A year below 2000 means that bound is unset. With both unset the column filter
                // is cleared; with one unset, only the other bound is applied.
                if (startDate.Year < 2000 && endDate.Year < 2000)
                {
                    colDueDate.ClearFilter();
                }
                else
                {
                    if (startDate.Year < 2000)
                        filter = string.Format("[{0}] < #{1}#", fieldName, end);
                    else if (endDate.Year < 2000)
                        filter = string.Format("[{0}] >= #{1}#", fieldName, start);
                    else
                        filter = string.Format("[{0}] >= #{1}# AND [{0}] < #{2}#", fieldName, start, end);

                    // The filter string has no format placeholders left, so it is passed on
                    // unchanged.
                    colDueDate.FilterInfo = new DevExpress.XtraGrid.Columns.ColumnFilterInfo(string.Format(filter, fieldName, filter));
                }
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                ex.Save();
                ProjectData.ClearProjectError();
            }
        }

        /// <summary>
        /// Setzt alle Filter der GridView zurück.
        /// </summary>
        public void SetDateWV(bool isUserWV = false)
        {
            try
            {
                // The update flag is set so EndDataUpdate below is called only while it is still
                // true.
                GridViewMain.BeginDataUpdate();
                isGridViewUpdating = true;
                if (!isUserWV)
                {
                    var dashboardViews = new Core.Configuration.Views();
                    viewsUser.ViewList.ForEach(w => { if (w.Dashboard) dashboardViews.ViewList.Add(w); });

                    // A view is marked for the dashboard; if exactly one is, it is loaded,
                    // otherwise "Standard".
                    if (dashboardViews.ViewList.Count == 1)
                        SetView(dashboardViews.ViewList[0].Name);
                    else
                        SetView("Standard");
                }

                // The start year of 2000 is not below the cutoff in DateFilterChanged, so a lower
                // bound is applied and the range ends today.
                BarEditItemStartDate.EditValue = new DateTime(2000, 1, 1);
                BarEditItemEndDate.EditValue = DateTime.Today;
                BarEditItemVorgangZuständig.EditValue = Core.Common.Benutzer;
                SetFilterVorangZusändig(Core.Common.Benutzer);
                BarCheckItemActiveTasks.Checked = true;

                if (isGridViewUpdating)
                {
                    GridViewMain.EndDataUpdate();
                    isGridViewUpdating = false;
                }
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                ex.Save();
                ProjectData.ClearProjectError();
            }
        }

        private void SetDateNächsten4Wochen()
        {
            try
            {
                GridViewMain.BeginDataUpdate();
                BarEditItemStartDate.EditValue = DateTime.Today;
                // AddMonths(1) sets the end one calendar month after today.
                BarEditItemEndDate.EditValue = DateTime.Today.AddMonths(1);
                GridViewMain.EndDataUpdate();
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                ex.Save();
                ProjectData.ClearProjectError();
            }
        }

        #endregion
    }
}
