/*
 * Saves a Redemption mail or contact item into the XPO index. The session-less overload needs an
 * open index connection and then opens a unit of work. The session overload finds or creates the
 * matching record and fills it from the item. The first overload then commits and refreshes the
 * views, and records any failure instead of throwing.
 */
using System;
using System.Data;
using System.Linq;
using DevExpress.Xpo;
using Elledex.Core.Items;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using PostSharp.Patterns.Diagnostics;

namespace Elledex.Core;

internal static partial class IndexerExtension
{
    [Log]
    public static void SaveToIndex(this Redemption.RDOContactItem obj)
    {
        // Routes contacts through the generic mail path as XPOContact records.
        SaveToIndex<XPOContact>((Redemption.RDOMail)obj);
    }

    [Log]
    public static void SaveToIndex<XPO>(Redemption.RDOMail rdoItem) where XPO : XPOBaseItem
    {
        try
        {
            // When the connection is not open, nothing is saved and no error is recorded.
            if (Indexer.GetConnectionState() != ConnectionState.Open) return;

            using var unitOfWork = UnitOfWorkExtensions.CreateUnitOfWork();
            var xpoItem = SaveToIndex<XPO>(rdoItem, unitOfWork);
            try
            {
                unitOfWork.CommitChanges();
            }
            catch (OverflowException ex)
            {
                // On overflow TrimValuesToMaxSize trims the values and commits the item's
                // unit of work again.
                xpoItem!.TrimValuesToMaxSize();
            }
            catch (InvalidOperationException ex)
            {
                xpoItem!.TrimValuesToMaxSize();
            }

            // A null item can reach here when the session overload failed after recording its
            // error.
            RefreshInViews(xpoItem, false);
        }
        catch (Exception ex)
        {
            ex.Save();
        }
    }

    [Log]
    public static XPO? SaveToIndex<XPO>(Redemption.RDOMail rdoItem, DevExpress.Xpo.Session session) where XPO : XPOBaseItem
    {
        XPO? xpoItem = default;
        try
        {
            var entryId = rdoItem.EntryID;
            if (entryId.IsNotEmpty())
            {
                var items = session.Query<XPO>().Where(x => Operators.CompareString(x.EntryID, entryId, false) == 0);
                xpoItem = items.FirstOrDefault();
                // Example: three records share the EntryID, so the first is reused and the other
                // two are deleted.
                if (items.Count() > 1)
                    try
                    {
                        items.ToList()
                            .Skip(1)
                            .ForEach(c => session.Delete(c));
                    }
                    catch (Exception ex)
                    {
                        ex.Save();
                    }
            }

            // An empty EntryID or no match yields a new record.
            if (xpoItem.IsNull()) xpoItem = (XPO)session.GetClassInfo<XPO>().CreateObject(session);

            ConvertRdoItemToXPObject(rdoItem, xpoItem);
        }
        catch (InvalidOperationException ex)
        {
            // Rethrown so the caller's trimming path can react, while other failures are only
            // recorded.
            throw;
        }
        catch (Exception ex)
        {
            var taskId = "";
            try
            {
                // A failing task id lookup is recorded on its own, so the original error is still
                // saved with an empty id.
                taskId = RDOExtension.GetOITaskID(rdoItem);
            }
            catch (Exception ex3)
            {
                ex3.Save();
            }

            ex.Save(taskId);
        }

        return xpoItem;
    }
}
