using System;
using System.ComponentModel;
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

    private void AppointmentViewsForm_Load(object sender, EventArgs e)
    {
        throttlePreview.Result += action => this.RunInUIThread(action);
        throttleUserProperties.Result += action => this.RunInUIThread(action);
        LadeAnsichten();
        LadeNavBar();
        AddButtons();
        LoadEvents();
        if (Common.TblAppointments.Rows.Count == 0)
            Common.LoadTblAppointments();
        RealTimeSource1.DataSource = Common.TblAppointments;
    }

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
}
