/*
 * Connects the appointment views form to the indexer's progress streams and opens other windows
 * from toolbar buttons. LoadEvents subscribes to several Indexer observables, moves each onto the
 * form's synchronization context and registers the subscription with dispColl. Only the item-count
 * and step streams drive the toolbar progress bar; the other handlers are empty. Each click
 * handler hands its work to the FormConnector instance.
 */
using System;
using System.Reactive.Linq;
using DevExpress.XtraEditors.Repository;
using Elledex.Core;

namespace Elledex.Forms;

public partial class AppointmentViewsForm
{
    private void LoadEvents()
    {
        try
        {
            Indexer.GetCurrentFolderPath()
                .ObserveOn(this.GetCurrentSynchronizationContext()).Subscribe(s =>
                {
                }).AddToCompositeDisposable(dispColl);

            // Starts the bar at zero before any step arrives.
            BarEditItemProgressBar.EditValue = 0;
            // The count and step subscriptions are made only when the editor is a progress bar
            // item; otherwise the bar never changes.
            if (BarEditItemProgressBar.Edit is RepositoryItemProgressBar bar && bar.IsNotNull())
            {
                Indexer.GetCurrentFolderItemsCount()
                    .ObserveOn(this.GetCurrentSynchronizationContext()).Subscribe(n => bar.Maximum = n).AddToCompositeDisposable(dispColl);

                Indexer.GetCurrentStep()
                    .ObserveOn(this.GetCurrentSynchronizationContext()).Subscribe(n =>
                    {
                        BarEditItemProgressBar.EditValue = n;
                        // Maximum comes from the count stream, so step 3 with 10 items shows
                        // "3/10", and step 0 clears the text.
                        bar.DisplayFormat.FormatString = n == 0 ? "" : $"{n}/{bar.Maximum}";
                        BarEditItemProgressBar.AutoSizeInLayoutControl = true;
                    }).AddToCompositeDisposable(dispColl);
            }

            Indexer.GetCurrentFolderCompleted()
                .ObserveOn(this.GetCurrentSynchronizationContext()).Subscribe(_ => { }).AddToCompositeDisposable(dispColl);

            Indexer.GetCurrentAppointmentFolderPath()
                .ObserveOn(this.GetCurrentSynchronizationContext()).Subscribe(_ => { }).AddToCompositeDisposable(dispColl);

            Indexer.GetCurrentAppointmentFolderCompleted()
                .ObserveOn(this.GetCurrentSynchronizationContext()).Subscribe(_ => { }).AddToCompositeDisposable(dispColl);
        }
        catch (global::System.Exception ex)
        {
            // Any failure while subscribing is passed to Save and not rethrown, so subscriptions
            // made before it stay active.
            ex.Save();
        }
    }

    private void BarButtonItemShowMasterData_ItemClick(object sender, global::DevExpress.XtraBars.ItemClickEventArgs e)
    {
        FormConnector.GetInstance().ShowMDB();
    }

    private void BarButtonItemShowUserConfig_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
    {
        FormConnector.GetInstance().ShowUserConfig();
    }

    private void BarButtonItemShowConfig_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
    {
        FormConnector.GetInstance().ShowConfig();
    }
}
