using System;
using System.ComponentModel;
using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraBars;
using DevExpress.XtraGrid.Columns;
using Elledex.Core;
using Elledex.Enums;

namespace Elledex.Forms;

/// <summary>
/// The appointment list's start and end, its filters and the ribbon buttons that its InitializeComponent wires
/// to handlers no piece holds: each joins the steps the other pieces write.
/// </summary>
public partial class AppointmentViewsForm
{
    /// <summary>The filter that SetActiveFilter last gave the grid.</summary>
    public string ActiveFilterString { get; set; } = "";

    /// <summary>The list's layout as the designer made it, which "Fenster wiederherstellen" puts back.</summary>
    private string designLayoutXml;

    private void AppointmentViewsForm_Load(object sender, EventArgs e)
    {
        designLayoutXml = GridViewTermine.SaveLayoutToXmlString();
        throttlePreview.Result += action => this.RunInUIThread(action);
        throttleUserProperties.Result += action => this.RunInUIThread(action);
        LadeAnsichten();
        LadeNavBar();
        AddButtons();
        LoadEvents();
        if (Common.TblAppointments.Rows.Count == 0)
            Common.LoadTblAppointments();
        RealTimeSource1.DataSource = Common.TblAppointments;
        Common.AppointmentsTableComplete += TblChanged;
    }

    /// <summary>A fill of the appointments table has ended: the list shows the table again.</summary>
    private void TblChanged(object sender, EventArgs e) => this.RunInUIThread(() =>
    {
        RealTimeSource1.DataSource = Common.TblAppointments;
        ShowRowCount();
    });

    private void AppointmentViewsForm_Shown(object sender, EventArgs e) => ShowRowCount();

    private void AppointmentViewsForm_Closing(object sender, CancelEventArgs e) => UnloadPreviewControl();

    private void AppointmentViewsForm_FormClosed(object sender, FormClosedEventArgs e)
    {
        throttlePreview.Dispose();
        throttleUserProperties.Dispose();
        dispColl.Dispose();
    }

    /// <summary>Removes the grid's filter and the date range.</summary>
    private void ClearAllFilter()
    {
        ActiveFilterString = "";
        GridViewTermine.ClearColumnsFilter();
        ClearDateFilter();
    }

    /// <summary>The date range: appointments that start on or after the start date and end before the day after the end date.</summary>
    private void BarEditItemStart_EditValueChanged(object sender, EventArgs e)
    {
        if (BarEditItemStart.EditValue is DateTime start)
        {
            colStart.FilterInfo = new ColumnFilterInfo($"[{colStart.FieldName}] >= #{start:yyyy-MM-dd}#");
            RepositoryItemDateEdit2.MinValue = start;
        }
    }

    private void BarEditItemEnd_EditValueChanged(object sender, EventArgs e)
    {
        if (BarEditItemEnd.EditValue is DateTime end)
            colEnd.FilterInfo = new ColumnFilterInfo($"[{colEnd.FieldName}] < #{end.Date.AddDays(1):yyyy-MM-dd}#");
    }

    private void BarButtonItemFilterDateThisMonth_ItemClick(object sender, ItemClickEventArgs e) => SetDateFilterCurrentMonth();
    private void BarButtonItemFilterDateLastMonth_ItemClick(object sender, ItemClickEventArgs e) => SetDateFilterLastMonth();
    private void BarButtonItemFilterDateCurrentQuartal_ItemClick(object sender, ItemClickEventArgs e) => SetDateFilterCurrentQuartal();
    private void BarButtonItemFilterDateLastQuartal_ItemClick(object sender, ItemClickEventArgs e) => SetDateFilterLastQuartal();
    private void BarButtonItemFilterDateCurrentYear_ItemClick(object sender, ItemClickEventArgs e) => SetDateFilterCurrentYear();
    private void BarButtonItemFilterDateLastYear_ItemClick(object sender, ItemClickEventArgs e) => SetDateFilterLastYear();

    private void BarButtonItemFilterDateLast4Weeks_ItemClick(object sender, ItemClickEventArgs e)
    {
        ClearDateFilter();
        BarEditItemEnd.EditValue = DateTime.Today;
        BarEditItemStart.EditValue = DateTime.Today.AddDays(-28);
    }

    private void BarButtonItemResetDateFilter_ItemClick(object sender, ItemClickEventArgs e) => ClearDateFilter();
    private void BarButtonItemResetAllFilter_ItemClick(object sender, ItemClickEventArgs e) => ClearAllFilter();

    /// <summary>Both kinds of appointment (time records and billed appointments) beside TA and ZN alone.</summary>
    private void BarButtonItemAll_ItemClick(object sender, ItemClickEventArgs e) => colTerminType.ClearFilter();

    private void BarButtonItemTAZN_ItemClick(object sender, ItemClickEventArgs e) =>
        colTerminType.FilterInfo = new ColumnFilterInfo($"[{colTerminType.FieldName}] = '{TerminType.TerminAbrechnung}' Or [{colTerminType.FieldName}] = '{TerminType.Zeitnachweis}'");

    /// <summary>The mark buttons carry the billing status in their Tag (0 Offen … 4 Bezahlt).</summary>
    private void BarButtonItemMark_ItemClick(object sender, ItemClickEventArgs e) =>
        MarkAppointments((TerminAbrechnungsStatus)Convert.ToInt32(e.Item.Tag));

    private void BarButtonItemRefresh_ItemClick(object sender, ItemClickEventArgs e)
    {
        GridControlAppointment.RefreshDataSource();
        ShowRowCount();
    }

    /// <summary>Reads the appointments from the mail store again.</summary>
    private void BarButtonItemReloadAppointments_ItemClick(object sender, ItemClickEventArgs e)
    {
        Common.LoadTblAppointmentsReload();
        RealTimeSource1.DataSource = Common.TblAppointments;
        ShowRowCount();
    }

    private void BarButtonItemExportExcel_ItemClick(object sender, ItemClickEventArgs e)
    {
        using var dialog = new SaveFileDialog { Filter = "Excel (*.xlsx)|*.xlsx", FileName = Text + ".xlsx" };
        if (dialog.ShowDialog(this) == DialogResult.OK)
            GridControlAppointment.ExportToXlsx(dialog.FileName);
    }

    private void GridViewTermine_Click(object sender, EventArgs e) => throttlePreview.Process(() => LoadPreviewFromTerminRow());

    private void GridViewTermine_TopRowChanged(object sender, EventArgs e) => throttleUserProperties.Process(() => LoadUserpropertiesFromTerminRow());

    /// <summary>The row count changed (filter, reload): the status bar shows the new count.</summary>
    private void dwn(object sender, EventArgs e) => ShowRowCount();

    /// <summary>Reads all appointments from the mail store again, also those older than the indexed months.</summary>
    private void BarButtonItemImportAppointments_ItemClick(object sender, ItemClickEventArgs e)
    {
        Common.LoadTblAppointmentsReloadAll();
        RealTimeSource1.DataSource = Common.TblAppointments;
        ShowRowCount();
    }

    /// <summary>Exports the list to a workbook in the temporary folder and opens it.</summary>
    private void BarButtonItemProcessStartExport_ItemClick(object sender, ItemClickEventArgs e)
    {
        var path = System.IO.Path.Combine(System.IO.Path.GetTempPath(), $"Termine_{DateTime.Now:yyyyMMdd_HHmmss}.xlsx");
        GridControlAppointment.ExportToXlsx(path);
        System.Diagnostics.Process.Start(path);
    }

    /// <summary>Adds a column computed from an expression over the other columns, e.g. [Dauer] * 2.</summary>
    private void BarButtonItemAddUnboundCollumn_ItemClick(object sender, ItemClickEventArgs e)
    {
        var caption = Microsoft.VisualBasic.Interaction.InputBox("Name der neuen Spalte:", "Spalte hinzufügen");
        if (string.IsNullOrWhiteSpace(caption))
            return;
        var expression = Microsoft.VisualBasic.Interaction.InputBox("Ausdruck der Spalte, z.B. [Subject]:", "Spalte hinzufügen");
        var column = GridViewTermine.Columns.AddField("colUnbound" + (GridViewTermine.Columns.Count + 1));
        column.Caption = caption;
        column.UnboundType = DevExpress.Data.UnboundColumnType.Object;
        column.UnboundExpression = expression;
        column.Visible = true;
        GridControlAppointment.RefreshDataSource();
    }

    /// <summary>Puts the list back to the layout it had as designed.</summary>
    private void BarButtonItemResetDesign_ItemClick(object sender, ItemClickEventArgs e)
    {
        if (!string.IsNullOrEmpty(designLayoutXml))
            GridViewTermine.RestoreLayoutFromXmlString(designLayoutXml);
        WindowState = FormWindowState.Normal;
    }

    /// <summary>Reads the appointments' texts from the mail store into the table, so a report sees them as they are now.</summary>
    private void ReloadCurrentTerminTxt() => Common.FillTerminTexteAndRecurrence();

    /// <summary>Of the given appointments, those whose billing status is not yet the given one.</summary>
    private static string[] GetFilteredEntryIds(string[] entryIds, TerminAbrechnungsStatus status)
    {
        var table = Common.TblAppointments;
        lock (table)
            return entryIds.Where(id => !table.Any(r => r.EntryID == id && r.TerminAbrechnungsStatus == status.ToString())).ToArray();
    }

    /// <summary>Shows the progress of a background step in the status bar; 0 with no text hides it.</summary>
    private void StatusBackgroundworker(long percent, string caption = "", bool show = false, bool marquee = false) => this.RunInUIThread(() =>
    {
        BarEditItemProgressBar.EditValue = (int)percent;
        BarEditItemMarquee.Caption = caption;
        BarEditItemMarquee.SetVisibility(show && marquee);
        BarEditItemProgressBar.SetVisibility(show);
    });

    /// <summary>Where the opening list counted the appointments of its activities, the count says how many of them show.</summary>
    private void CheckIfCountOF()
    {
        if (CheckCount > 0)
            BarStaticItemsCount.Caption += $" von {CheckCount}";
    }
}
