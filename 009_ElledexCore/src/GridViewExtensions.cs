using System;
using System.Collections;
using System.Windows.Forms;
using DevExpress.Data;
using DevExpress.Xpo;
using DevExpress.XtraGrid.Views.Grid;
using Microsoft.VisualBasic;

namespace Elledex.Core;

/// <summary>
/// This is a Module
/// </summary>
public static partial class GridViewExtensions
{

    #region Accessors

    // This Function return a range of values for specific column
    public static ArrayList GetValuesInAsyncMode(GridView view, int startRowHandle, int endRowHandle, string column)
    {
        // Handles may arrive in either order; the bounds are swapped so the loop always runs
        // upward. With 7 and 3, rows 3 to 6 are read.
        int originalStart = startRowHandle;
        startRowHandle = Math.Min(startRowHandle, endRowHandle);
        endRowHandle = Math.Max(originalStart, endRowHandle);
        var values = new ArrayList();
        // The end handle is exclusive: 3 and 7 yield four values, and equal handles yield an empty
        // list.
        for (int i = startRowHandle, loopTo = endRowHandle - 1; i <= loopTo; i++)
        {
            object value = view.GetRowCellValue(i, column);
            // In async mode an unloaded cell returns a NotLoadedObject placeholder. Pumping
            // messages lets the background load arrive before retrying, but the loop never ends if
            // that row never loads.
            while (value is NotLoadedObject)
            {
                Application.DoEvents();
                value = view.GetRowCellValue(i, column);
            }
            values.Add(value);
        }
        return values;
    }

    // This Function return a Row in specific index
    public static object GetRowInAsyncMode(GridView view, int rowHandle)
    {
        object Itmz = view.GetRow(rowHandle);
        // Same wait as for cells, applied to the whole row object.
        while (Itmz is NotLoadedObject)
        {
            Application.DoEvents();
            Itmz = view.GetRow(rowHandle);
        }

        return Itmz;
    }

    // This Function return a value in spacific column
    public static object GetRowCellValueInAsyncMode(GridView view, int rowHandle, string column)
    {
        object value = view.GetRowCellValue(rowHandle, column);
        while (value is NotLoadedObject)
        {
            Application.DoEvents();
            value = view.GetRowCellValue(rowHandle, column);
        }

        return value;
    }

    // This Function returns the XPObject of the focused row, using the given UnitOfWork.
    public static T GetXPObjectFromGridViewFocusedRow<T>(this GridView view, UnitOfWork uow) where T : XPObject
    {
        // Only the focused row is read; no row focused passes an invalid handle through.
        return GetXPObjectFromGridViewRowHandle<T>(view, view.FocusedRowHandle, uow);
    }

    #endregion
}
