using DevExpress.XtraBars;
using DevExpress.XtraEditors;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Base;
using Elledex.Core;
using System;
using System.Diagnostics;

namespace Elledex.Forms
{
    public partial class ViewsForm
    {

        #region Private Methods

        /// <summary>
        /// Applies the search text to the main grid in one of three ways, inside a
        /// BeginDataUpdate/EndDataUpdate pair. Empty text clears the find filter. With
        /// forceColumnFilter set, it builds a LIKE criteria string as a column filter. Otherwise
        /// SetFindFilter applies a find-panel search.
        /// </summary>
        private void FilterFirmaAP(string text, bool forceColumnFilter = false)
        {
            try
            {
                try
                {
                    // BeginDataUpdate here is always matched by EndDataUpdate in the finally
                    // block, so the grid is never left suspended. isGridViewUpdating stays true
                    // for the whole update and is reset there as well.
                    GridViewMain.BeginDataUpdate();
                    isGridViewUpdating = true;
                    // Only the server collection source is swapped out. If the grid is already on
                    // the instant feedback source or another source, it is left as is.
                    if (GridControlMain.DataSource == XpServerCollectionSourceTasks) // Switch from the server collection to the instant feedback source
                    {
                        GridControlMain.DataSource = XpInstantFeedbackSourceTask;
                    }

                    // With no columns yet, the filter step is skipped entirely, including row
                    // selection.
                    if (GridViewMain.Columns.Count > 0)
                    {
                        colConversationTopic.ClearFilter(); // Remove filter conversation topic (quick find)

                        if (string.IsNullOrEmpty(text))
                        {
                            // The flag lasts for one empty search. When it is set, it is cleared
                            // and the company-name column filter is kept. On every other empty
                            // search that filter is removed.
                            if (flagElledexContactsFind)
                            {
                                flagElledexContactsFind = false;
                            }
                            else
                            {
                                colCompanyName.ClearFilter(); // Remove filter coordinator/company name (quick find)
                            }

                            // Resets find to all columns and applies the empty text, which removes
                            // any find-panel search.
                            GridViewMain.OptionsFind.FindFilterColumns = "*";
                            GridViewMain.ApplyFindFilter(text);
                        }
                        else if (forceColumnFilter)
                        {
                            // Doubles single quotes so the text stays inside the quoted LIKE
                            // literal. For example, O'Neil becomes '%O''Neil%'.
                            string criteriaText = text.Replace("'", "''");
                            // Every search field is ORed into one criteria string. For "Bau" the
                            // filter starts "CompanyName LIKE '%Bau%' OR LastName LIKE '%Bau%' OR
                            // …", using each column's FieldName.
                            string filter = string.Format("{0} LIKE '%{1}%' OR ", colCompanyName.FieldName, criteriaText);
                            filter += string.Format("{0} LIKE '%{1}%' OR ", colLastName.FieldName, criteriaText);
                            filter += string.Format("{0} LIKE '%{1}%' OR ", colFirstName.FieldName, criteriaText);
                            filter += string.Format("{0} LIKE '%{1}%' OR ", colFileAs.FieldName, criteriaText);
                            filter += string.Format("{0} LIKE '%{1}%'", colCustomerID.FieldName, criteriaText);

                            try
                            {
                                // The ticket and UP name fields are added only when the current
                                // view has those columns.
                                if (GridViewMain.Columns.ColumnByFieldName("TicketNumber").IsNotNull()) // Filter tickets
                                {
                                    filter += string.Format(" OR TicketNumber LIKE '%{0}%'", criteriaText);
                                }
                            }
                            catch (Exception ex) { }

                            try
                            {
                                if (GridViewMain.Columns.ColumnByFieldName("UPLastName").IsNotNull())
                                {
                                    filter += string.Format(" OR UPLastName LIKE '%{0}%'", criteriaText);
                                }
                                if (GridViewMain.Columns.ColumnByFieldName("UPFirstName").IsNotNull())
                                {
                                    filter += string.Format(" OR UPFirstName LIKE '%{0}%'", criteriaText);
                                }
                            }
                            catch (Exception ex) { }


                            // The whole OR chain is stored as the filter of the company-name
                            // column, so clearing that column removes all of it.
                            colCompanyName.FilterInfo = new ColumnFilterInfo(filter);
                        }
                        else
                        {
                            SetFindFilter(text);
                        }

                        // Selects the first row after filtering only when rows remain and nothing
                        // is selected.
                        if (GridViewMain.RowCount > 0 & GridViewMain.SelectedRowsCount == 0)
                        {
                            GridViewMain.SelectRow(0);
                        }
                    }
                }
                catch (Exception ex)
                {
                    // Errors during filtering are shown to the user, not passed to the caller.
                    ex.Show();
                }
                finally
                {
                    GridViewMain.EndDataUpdate();
                    isGridViewUpdating = false;
                }
            }
            catch (Exception ex)
            {
                throw;
            }
        }

        /// <summary>
        /// Builds a criteria fragment from the semicolon-separated owner IDs. The result begins
        /// with " OR " and is meant to be appended to an existing expression. For "A;B" it yields "
        /// OR ([OIContactID] = 'A' OR VerteilerContactIDs LIKE '%A%') OR (… 'B' …)". Blank entries
        /// are skipped, and an empty or whitespace list returns an empty string.
        /// </summary>
        private string GetFilterOIContactIDs()
        {
            try
            {
                if (ElledexOIContactIDs.IsNotEmptyOrWhiteSpace())
                {
                    var results = string.Empty;
                    foreach (var OIContactID in ElledexOIContactIDs.Split(";")) // Filter by OIContactID (owner) or distribution contacts
                    {
                        if (OIContactID.IsNotEmptyOrWhiteSpace())
                        {
                            results += " OR ([OIContactID] = '{0}' OR VerteilerContactIDs LIKE '%{0}%')".FormatWith(OIContactID.Replace("'", "''"));
                        }
                    }

                    return results;
                }
                else
                {
                    return string.Empty;
                }
            }
            catch (Exception ex) { throw; }
        }

        private void SetFindFilter(string text)
        {
            try
            {
                // These base fields are always searched. Ticket and UP name fields are added below
                // when the view has them.
                string columnList = "CompanyName;FirstName;LastName;FileAs;VerteilerCompanyNames;VerteilerNames;VerteilerFileAs;VerteilerEmailAddresses;CustomerID";

                try
                {
                    if (GridViewMain.Columns.ColumnByFieldName("TicketNumber").IsNotNull()) // Filter tickets
                    {
                        columnList += ";TicketNumber";
                    }
                }
                catch (Exception ex) { }

                try
                {
                    if (GridViewMain.Columns.ColumnByFieldName("UPLastName").IsNotNull())
                    {
                        columnList += ";UPLastName";
                    }
                    if (GridViewMain.Columns.ColumnByFieldName("UPFirstName").IsNotNull())
                    {
                        columnList += ";UPFirstName";
                    }
                }
                catch (Exception ex) { }

                try
                {
                    // Passing true sets AllowFind to true, which includes that column in
                    // find-panel searches. Null columns are skipped.
                    Action<GridColumn, bool> tryEnableDisableColumn = (column, disable) =>
                    {
                        if (column.IsNotNull())
                        {
                            column.OptionsFilter.AllowFind = disable;
                        }
                    };

                    GridViewMain.OptionsFind.FindFilterColumns = columnList;
                    tryEnableDisableColumn(colCompanyName, true);
                    tryEnableDisableColumn(colFirstName, true);
                    tryEnableDisableColumn(colLastName, true);
                    tryEnableDisableColumn(colFileAs, true);
                    tryEnableDisableColumn(colCustomerID, true);

                    var type = FormViewType; // Add distribution columns
                    // Views whose type name contains "Task", in any case, also search the
                    // distribution columns.
                    if (type.ToString().Contains("Task", StringComparison.CurrentCultureIgnoreCase))
                    {
                        tryEnableDisableColumn(colVerteilerCompanyNames, true);
                        tryEnableDisableColumn(colVerteilerEmailAddresses, true);
                        tryEnableDisableColumn(colVerteilerFileAs, true);
                        tryEnableDisableColumn(colVerteilerNames, true);
                    }

                    // Text ending in a space applies no filter, so the previous search stays in
                    // place while a word is being typed. Otherwise every space becomes " +", so
                    // "Meier Bau" is searched as "Meier +Bau", marking the later words as required
                    // terms in the find syntax.
                    if (!text.EndsWith(" "))
                    {
                        GridViewMain.ApplyFindFilter(text.Replace(" ", " +"));
                    }
                }
                catch (Exception ex) { }
            }
            catch (Exception ex) { throw; }
        }

        /// <summary>
        /// shows the rows count in the status bar
        /// </summary>
        private void ShowRowCount()
        {
            try
            {
                // DataRowCount counts data rows only, and the caption is rebuilt on each call.
                BarStaticItemCount.Caption = "Elemente: {0}".FormatWith(GridViewMain.DataRowCount);

                // The marker is added only when a non-empty active filter string is enabled.
                if (GridViewMain.ActiveFilterEnabled && GridViewMain.ActiveFilterString.IsNotEmpty())
                {
                    BarStaticItemCount.Caption += " (gefiltert)";
                }
            }
            catch (Exception ex) { }
        }

        #endregion
    }
}
