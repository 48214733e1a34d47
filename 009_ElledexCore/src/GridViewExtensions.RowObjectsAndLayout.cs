using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Text;
using DevExpress.Utils;
using DevExpress.Xpo;
using DevExpress.XtraGrid;
using DevExpress.XtraGrid.Views.Base;
using DevExpress.XtraGrid.Views.Grid;

namespace Elledex.Core;

public static partial class GridViewExtensions
{
    /// <summary>
    /// Retrieves the <see cref="XPObject"/> based on the row handle from the <see cref="XPInstantFeedbackSource"/>
    /// used in the view's <see cref="GridControl.DataSource"/>, or the row itself for any other data source.
    /// </summary>
    /// <param name="view">The <see cref="GridView"/> whose row is read.</param>
    /// <param name="rowHandle">The row handle.</param>
    /// <param name="uow">The Unit of Work used to load the object.</param>
    /// <returns>
    /// <para>The <see cref="XPObject"/> of the row.</para>
    /// <para>It will return <see langword="null"/> if the row handle is less than zero, if the view is disposing
    /// or if the connection of an instant feedback source is not open.</para>
    /// </returns>
    public static T? GetXPObjectFromGridViewRowHandle<T>(this GridView view, int rowHandle, UnitOfWork uow) where T : XPObject
    {
        T? xpObject = default;

        try
        {
            if (view.IsDisposing) return xpObject;
            if (rowHandle < 0) return xpObject;

            if (view.GridControl.DataSource is XPInstantFeedbackSource)
            {
                // Loading needs an open connection, so a closed one returns null instead of
                // attempting the load.
                if (Indexer.GetConnectionState() != ConnectionState.Open)
                {
                    return xpObject;
                }

                // Instant feedback rows are proxies, not the stored objects, so the "Oid" key is
                // read and the object is loaded through the given unit of work.
                var obj = view.GetRowCellValue(rowHandle, "Oid");

                // A key that is not an int, including null, leaves the result null.
                if (obj is int)
                {
                    xpObject = uow.GetObjectByKey<T>(obj);
                }
            }
            else
            {
                try
                {
                    // Other data sources hold the object itself. A failed cast is caught and the
                    // result stays null.
                    xpObject = (T)view.GetRow(rowHandle);
                }
                catch (Exception ex)
                {
                    if (string.Equals(Environment.MachineName, "dev-pc.example", StringComparison.Ordinal))
                    {
                        ex.Show("");
                    }
                }
            }
        }
        catch (Exception ex)
        {
            // Any other failure is logged, and the method still returns whatever was loaded, which
            // is null if the load never completed.
            ex.Save("");
        }

        return xpObject;
    }

    /// <summary>
    /// Offers a better way to save the layout of the specified view to an xml string.
    /// </summary>
    public static string SaveLayoutToXmlString(this BaseView view, bool fullSave = false)
    {
        string       layout;
        MemoryStream mStream = new();

        try
        {
            if (fullSave) {
            view.SaveLayoutToStream(mStream, OptionsLayoutBase.FullLayout);
            }
            else {
            view.SaveLayoutToStream(mStream);
            }

            // The stream must be rewound after saving, or the read would start at the end and
            // return empty text.
            layout = mStream.SeekToBegin().ReadToEnd();
        }
        finally
        {
            mStream.Dispose();
        }

        return layout;
    }

    /// <summary>
    /// Restores the layout's current view from an xml string.
    /// </summary>
    public static void RestoreLayoutFromXmlString(this BaseView view, string xml, bool fullRestore = false)
    {
        using var mStream = new MemoryStream();

        mStream.Write(xml.GetBytes(Encoding.UTF8));
        // The stream is rewound after writing so the restore reads the layout from the first byte.
        mStream.SeekToBegin();

        if (fullRestore) {
        view.RestoreLayoutFromStream(mStream, OptionsLayoutBase.FullLayout);
        }
        else {
        view.RestoreLayoutFromStream(mStream);
        }

        if (view.IsOfTypeOrInherits<GridView>()) {
        // This runs after the restore so the restored layout cannot switch the error panel back
        // on.
        view.CastAs<GridView>().OptionsView.ShowErrorPanel = DefaultBoolean.False;
        }
    }

    /// <summary>
    /// Retrieves the value instances of the selected rows in grid view.
    /// </summary>
    public static IEnumerable<T?> GetSelectedRows<T>(this GridView view)
    {
        var items = new List<T?>();
        // An empty selection yields an empty list. Items follow the order of the handles the view
        // returns.
        foreach(var rowHandle in view.GetSelectedRows())
        {
            items.Add((T?)view.GetRow(rowHandle));
        }

        return items;
    }
}
