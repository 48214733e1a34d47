#pragma warning disable

#pragma warning restore

#region 

using DevExpress.LookAndFeel;
using DevExpress.XtraEditors;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Base;
using DevExpress.XtraGrid.Views.Grid;
using System;
using System.Windows.Forms;
using Elledex.Core;

#endregion

namespace Elledex.Core;

public static partial class GridViewExtensions
{
  public static void LoadAdrFeldCaptions(this ColumnView view)
  {
    // Any configuration or column error is swallowed; the grid then keeps its existing captions.
    try
    {
      foreach (var item in Common.OIConfig.AdrFeld.AdrFeldBez)
      {
        // Fields without a matching column in this view are skipped, so one config list can serve
        // grids showing only some address fields.
        var column = view.Columns.ColumnByFieldName($"AdrFeld{item.Index}");
        if (column.IsNotNull())
          SetColumnOptions(column, item.Name);
      }
      foreach (var item in Common.OIConfig.AdrFeld.AdrUser)
      {
        var column = view.Columns.ColumnByFieldName($"User{item.Index}");
        if (column.IsNotNull())
          SetColumnOptions(column, item.Name);
      }
    }
    catch (Exception)
    {
    }
  }

  /// <summary>
  ///     Setzt die Einstellungen des GridViews für Touch ggf. ab
  /// </summary>
  /// <param name="view">GridView der eingestellt werden soll</param>
  public static void SetTouchUI(this GridView view)
  {
    // The auto filter row is shown in both modes; only touch mode hides the group panel and filter
    // panel.
    var options = view.OptionsView;
    if (WindowsFormsSettings.TouchUIMode == TouchUIMode.True)
    {
      options.ShowAutoFilterRow = true;
      options.ShowGroupPanel = false;
      options.ShowFilterPanelMode = ShowFilterPanelMode.Never;
      try
      {
        view.BestFitColumns();
      }
      catch (Exception)
      {
        // If BestFitColumns throws, columns are fitted to the view width and that mode is switched
        // off again, so the columns keep the fitted widths.
        options.ColumnAutoWidth = true;
        options.ColumnAutoWidth = false;
      }
    }
    else
    {
      options.ShowAutoFilterRow = true;
      options.ShowFilterPanelMode = ShowFilterPanelMode.Default;
    }
  }

  /// <summary>
  ///     Setzt die Standardeinstellungen, sodass der Filter eingeblendet wird und die Treffer berücksichtigt
  /// </summary>
  /// <param name="view">GridView</param>
  /// <param name="showAutoFilterRow">gibt an, ob die AutoFilterZeile sichtbar ist (Voreinstellungen sind True)</param>
  public static void SetDefaultOptions(this GridView view, bool showAutoFilterRow = true)
  {
    view.OptionsView.ShowAutoFilterRow = showAutoFilterRow;
    view.OptionsView.ShowColumnHeaders = true;
    // Every column filters by substring, so typing part of a word finds matches.
    foreach (GridColumn col in view.Columns)
      col.OptionsFilter.AutoFilterCondition = AutoFilterCondition.Contains;
  }

  /// <summary>
  ///     Löscht den gewählten Datensatz eines GridViews
  /// </summary>
  public static void DeleteRow(GridView view)
  {
    // A negative handle means no data row is focused (group or filter row), so nothing is deleted
    // and no question is shown.
    if (view.FocusedRowHandle >= 0)
      if (ControlExtension.ShowMsgBox("Möchten Sie den Eintrag wirklich entfernen?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) ==
          DialogResult.Yes)
        view.DeleteRow(view.FocusedRowHandle);
  }
}
