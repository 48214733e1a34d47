/*
 * Provides an advanced search mode for the main grid. Clicking the search control's
 * advanced-search button switches it between normal mode, where the grid is its client and it
 * filters the grid directly, and advanced mode. In advanced mode, each edit is turned into a
 * server-side filter string on the task collection source. A wait form stays up while the filter
 * is built.
 */
namespace Elledex.Forms;

using DevExpress.XtraBars;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraSplashScreen;
using Elledex.Core;
using Microsoft.VisualBasic.CompilerServices;
using PGK.Extensions;
using System;
using System.Linq;

public partial class ViewsForm : DevExpress.XtraBars.Ribbon.RibbonForm
{
    private void RepositoryItemButtonEdit_ButtonClick(object sender, ButtonPressedEventArgs e)
    {
        if (e.Button.Kind == ButtonPredefines.Delete)
        {
            // Clears the editor that raised the event by setting its EditValue to an empty string
            // through late binding, so this handler works for any editor with that property.
            NewLateBinding.LateSet(sender, null, "EditValue", ["",], null, null);
        }
    }

    private void RepositoryItemSearchControl1_ButtonClick(object sender, ButtonPressedEventArgs e)
    {
        var searchControl = (DevExpress.XtraEditors.SearchControl)sender;

        if (e.Button.Caption == STR_ErweiterteSuche)
        {
            // A non-null client means normal mode is active. This click switches to advanced mode
            // and filters with the current text at once. Otherwise it switches back to normal
            // mode.
            if (RepositoryItemSearchControl1.Client.IsNotNull())
            {
                RepositoryItemSearchControl1.Client = null;
                RepositoryItemSearchControl1.NullValuePrompt = $"{STR_ErweiterteSuche}...";
                BarStaticItemAdvancedSearch.SetVisibility(true);
                FilterTaskAdv(searchControl.Text);
                return;
            }

            RepositoryItemSearchControl1.NullValuePrompt = "";
            BarStaticItemAdvancedSearch.SetVisibility(false);
            RepositoryItemSearchControl1.Client = GridControlMain;
        }
    }

    private void RepositoryItemSearchControl1_EditValueChanged(object sender, EventArgs e)
    {
        // Filters only while the advanced-search indicator is shown, so edits in normal mode reach
        // the grid through its client link instead.
        if (BarStaticItemAdvancedSearch.Visibility == BarItemVisibility.Always)
        {
            FilterTaskAdv(Conversions.ToString(NewLateBinding.LateGet(sender, null, "EditValue", [], null, null, null)));
        }
    }

    private void FilterTaskAdv(string expression)
    {
        try
        {
            var searchProperties = "CompanyName;FirstName;LastName;FileAs;VerteilerCompanyNames;VerteilerNames;VerteilerFileAs;VerteilerEmailAddresses;CustomerID";

            SplashScreenManager.ShowForm(Core.Common.MainForm, typeof(ProgressWaitForm), false, true, false, 2000);

            SplashScreenManager.Default?.SendCommand(ProgressWaitForm.WaitFormCommand.ChangeVisibilityProgressbar, false);
            SplashScreenManager.Default?.SetWaitFormDescription("Es wird gefiltert");

            // Clears the grid's own find filter so it is not combined with the server filter.
            GridViewMain.ApplyFindFilter("");
            // Text shorter than two trimmed characters removes the fixed filter. The finally block
            // still closes the wait form.
            if (string.IsNullOrWhiteSpace(expression) ||
                expression.Trim().Length < 2)
            {
                XpServerCollectionSourceTasks.FixedFilterString = "";
                return;
            }

            if (GridViewMain.Columns.ColumnByFieldName("UPLastName").IsNotNull())
            {
                searchProperties += ";UPLastName";
            }

            if (GridViewMain.Columns.ColumnByFieldName("UPFirstName").IsNotNull())
            {
                searchProperties += ";UPFirstName";
            }

            // Words shorter than two characters are dropped, and single quotes are doubled. For
            // example, "ab c'd x" gives "ab" and "c''d".
            var expressions = expression.Split(" ".ToCharArray(), StringSplitOptions.RemoveEmptyEntries)
                .Where(v => v.Length >= 2)
                .Select(v => v.Replace("'", "''"));

            // Each word must match the property list, and the words are joined with And. For the
            // words above this gives "((list)Like '%ab%') And ((list)Like '%c''d%')".
            var exp = $"({expressions.Select(v => $"({searchProperties})Like '%{v}%'").ConcatWith(") And (")})";

            // A row also matches if its MailMergeContacts pass the bracketed condition: RELCHECK=1
            // and an EMAILADR starting with each word.
            XpServerCollectionSourceTasks.FixedFilterString = $"{exp} Or ([MailMergeContacts][{expressions.Select(v => $"RELCHECK=1 And EMAILADR Like '{v}%'").ConcatWith(" And ")}])";

            // Rebinds only when another source is bound, which avoids needless rebinding.
            if (!ReferenceEquals(GridControlMain.DataSource, XpServerCollectionSourceTasks))
            {
                GridControlMain.DataSource = XpServerCollectionSourceTasks;
            }
            BarCheckItemActiveTasks.Checked = false;
        }
        catch (Exception ex)
        {
            SplashScreenManager.CloseForm(false);
            ex.Show();
        }
        finally
        {
            SplashScreenManager.CloseForm(false);
        }
    }
}
