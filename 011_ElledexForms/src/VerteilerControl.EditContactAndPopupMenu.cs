/*
 * Opens the Elledex contact behind the focused distribution-list row and keeps the grid's context
 * menu and parent count text in step with the rows. EditVerteilerContact and
 * GetFocusedRowAsContactItem both start from GetFocusedRow. The popup handler first moves focus to
 * the clicked row, so menu actions work on that row. Errors are caught locally:
 * EditVerteilerContact shows them, the other handlers swallow them.
 */
using System;
using DevExpress.XtraEditors;
using PGK.Extensions;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Grid;
using DevExpress.XtraGrid.Views.Grid.ViewInfo;
using Elledex.Core;
using Elledex.Core.Items;
using Elledex.SearchEngine;
using DevExpress.Map;
using DevExpress.XtraSplashScreen; 
using DevExpress.XtraLayout.Utils;

using DevExpress.XtraPrinting;
using DevExpress.Data;
using DevExpress.XtraFilterEditor;
using DevExpress.XtraSearchLookUpEdit.FilterEditor;
using DevExpress.Xpo;
using Elledex.Enums;
using System.Reactive.Linq;
using PostSharp.Patterns.Diagnostics;
using DevExpress.XtraGrid.Views.Base;
using DevExpress.XtraBars;
using DevExpress.RichEdit.Export;

namespace Elledex.Forms
{
    public partial class VerteilerControl : XtraUserControl
            
    {
        public void EditVerteilerContact()
        {
            try
            {
                ContactItem ifItem = GetFocusedRow().TryGetContactItem();
                // Without a matching contact the user gets a message and no form opens.
                if (ifItem.IsNull())
                {
                    "Zu diesem Verteiler konnte keinen Elledex Kontakt gefunden werden.".ShowMsgBox(); return;
                }
                ContactFormController.ShowForm(ifItem.EntryID, ifItem);

                // Save events are throttled to 1500 ms, so a burst of saves gives one notification
                // once 1.5 s pass with no save; it is delivered on this control's synchronization
                // context, and the subscription is kept in dispColl.
                dispColl.Add(Observable.FromEventPattern(ifItem, "Saved")
                     .Throttle(TimeSpan.FromMilliseconds(1500))
                     .ObserveOn(SynchronizationContextExtension.GetCurrentSynchronizationContext(this))
                     .Subscribe(f =>
                     {
                     }));

            }
            catch (Exception ex) { ex.Show(); }
        }
        private void VerteilerGridView_PopupMenuShowing(object sender, PopupMenuShowingEventArgs e)
        {
        try
        {
            GridView view = (GridView)sender;

             GridHitInfo info = view.CalcHitInfo(e.Point);

             if(info.InRow)
            {
                // Negative handles, such as group rows, get no focus change and no menu.
                if (info.RowHandle >= 0)
                {
                    view.FocusedRowHandle = info.RowHandle;
                    view.SelectRow(view.FocusedRowHandle);
                    // e.Point is relative to the grid control, so it is converted to screen
                    // coordinates for the popup.
                    VerteilerPopupMenu.ShowPopup(view.GridControl.PointToScreen(e.Point));
                } 
            }
            

        }
        catch (Exception ex) { }
    }


    private void VerteilerGridView_RowCountChanged(object sender, EventArgs e)
        {
            // Refreshes the count text whenever the number of grid rows changes.
            SetParentTextCount();
        }


        public ContactItem GetFocusedRowAsContactItem()
        {
            try
            {
                var focussRow = GetFocusedRow();
                if (focussRow.IsNull())
                {
                    // Callers get an empty ContactItem rather than null when no row is focused.
                    return new ContactItem();
                }
                // When the lookup yields null, the row itself is converted with AsContactItem.
                return focussRow.TryGetContactItem()
                                    .IfNull(() => focussRow.TryGetContactItem())
                                    .IfNull(focussRow.AsContactItem());
            }
            catch (Exception ex) { }
            // Reached only after an exception, which also yields an empty ContactItem.
            return new ContactItem();
        }





    }
}
