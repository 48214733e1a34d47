/*
 * Prepares and wires the attachments grid's detail rows, and routes three attachment requests.
 * When a master row is about to expand, a wait form stays up while the row's ActivityEntry fills
 * its folder files. After the row expands, its detail view is configured and its FocusedRowChanged
 * events are forwarded to GridView_FocusedRowChanged. Each of the three request handlers passes a
 * fixed attachment type to BarButtonItemAddAttachmentSelection.
 */
using System;
using System.Reactive;

using DevExpress.XtraBars.Ribbon;

using DevExpress.XtraGrid.Views.Grid;

using DevExpress.XtraSplashScreen;

using Elledex.Core;
using Elledex.Core.Items;

using PostSharp.Patterns.Diagnostics;

namespace Elledex.Forms
{
    public partial class MailCreationForm : RibbonForm
    {
        [Log]
        private void ActivityEntriesGridView_MasterRowExpanded(object sender, DevExpress.XtraGrid.Views.Grid.CustomMasterRowEventArgs e)
        {
            // The detail view belongs to the expanded row and relation index; the cast throws if
            // that view is not a GridView.
            GridView gv = (GridView)(GridViewAttachments.GetDetailView(e.RowHandle, e.RelationIndex));
            SetGridViewAttachmentsSettings(gv);
            // The subscription goes into dispColl so it can be disposed with that collection; each
            // call adds another subscription.
            dispColl.Add(gv.GetEventAsObservable("FocusedRowChanged").Subscribe(OnFocusedRowChangedEvent));
        }
        
        [Log]
        private void ActivityEntriesGridView_MasterRowExpanding(object sender, DevExpress.XtraGrid.Views.Grid.CustomMasterRowEventArgs e)
        {
            SplashScreenManager.ShowForm(this, typeof(ProgressWaitForm), false, true, false, 2000);
            SplashScreenManager.Default?.SendCommand(ProgressWaitForm.WaitFormCommand.ChangeVisibilityProgressbar, false);
            SplashScreenManager.Default?.SetWaitFormCaption("Die aktuellen Inhalte werden ermittelt.");
            SplashScreenManager.Default?.SetWaitFormDescription("Die Wartezeit ist abhängig von der Antwortzeit des Datei-Servers.");
            // The null check skips filling when no row object is returned; a row of another type
            // would make the cast throw.
            var AE = (ActivityEntry)GridViewAttachments.GetRow(e.RowHandle);
            if (AE is not null)
            {
                AE.TryFillFolderFiles();
            }

            SplashScreenManager.CloseForm(false);
        }
        
        /// <summary>
        /// The event payload is ignored; the three request handlers differ only in the type they
        /// pass (Attachment, EMLFile, Information).
        /// </summary>
        private void OnFirstAttachmentRequested(EventPattern<EventArgs> x)
        {
            AddFirstAttachmentType();
        }
        
        private void AddFirstAttachmentType()
        {
            BarButtonItemAddAttachmentSelection(ActivityEntry.AttachmentType.Attachment);
        }
        
        private void OnSecondAttachmentRequested(EventPattern<EventArgs> x)
        {
            AddSecondAttachmentType();
        }
        
        private void AddSecondAttachmentType()
        {
            BarButtonItemAddAttachmentSelection(ActivityEntry.AttachmentType.EMLFile);
        }
        
        private void OnThirdAttachmentRequested(EventPattern<EventArgs> x)
        {
            AddThirdAttachmentType();
        }
        
        private void AddThirdAttachmentType()
        {
            BarButtonItemAddAttachmentSelection(ActivityEntry.AttachmentType.Information);
        }
        
        private void OnFocusedRowChangedEvent(EventPattern<EventArgs> x)
        {
            // The generic EventArgs are cast back to FocusedRowChangedEventArgs so the typed
            // handler can be reused.
            this.GridView_FocusedRowChanged(x.Sender, (DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs)x.EventArgs);
        }
    }
}
