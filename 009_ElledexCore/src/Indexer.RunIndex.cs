/*
 * Keeps the Outlook index in step with contact and task folders in three ways: short-term refresh
 * requests are batched into saves, full runs go over every non-archived folder, and archived task
 * folders get their own pass. Full runs publish their state through OnNextIsRunning and
 * OnNextIsCompleted. The auto-start subscription listens to that running state to schedule the
 * next run. Instance flags link the steps: isRestartRequested, CheckDeletedItems and
 * isCreateNewMailMergeIndex are each set from outside this code and read or cleared by a run.
 */
using DevExpress.Utils;
using DevExpress.Xpo;
using DevExpress.Xpo.DB.Exceptions;
using DevExpress.Xpo.Exceptions;
using Elledex.Core.Items;
using Elledex.Core.OutlookHelper;
using System;
using System.Linq;
using System.Reactive.Linq;
using System.Reactive.Subjects;
using System.Threading;
using System.Threading.Tasks;

namespace Elledex.Core
{
    public sealed partial class Indexer : IDisposable
    {
        private void InitObservables()
        {
            // A buffer is emitted every 4 seconds or as soon as 30 requests have arrived. For
            // example, 45 requests within 2 seconds give a batch of 30 at once and 15 when the
            // timer fires. Empty timer buffers are dropped.
            var baseObserver = _refreshItems
                .Buffer(TimeSpan.FromSeconds(4), 30)
                .Where(x => x.Any())
                .Subscribe(x =>
                {
                    // Contacts and activities go to different index types. Distinct keeps an
                    // EntryID that was requested several times in one batch from being saved
                    // twice.
                    x
                    .Where(z => z.IsContact)
                    .Select(z => z.EntryID, true)
                    .Distinct()
                    .ToArray()
                    .SaveToIndex<XPOContact>();

                    x
                    .Where(z => !z.IsContact)
                    .Select(z => z.EntryID, true)
                    .Distinct()
                    .ToArray()
                    .SaveToIndex<XPOActivity>();

                    // The batch is in the index now: the views reload as after a run (its saves flag contacts
                    // only, and the deleted-items check hands what it takes back on after the run's completion).
                    OnNextIsCompleted();
                });

            // The subscription is tied to dispColl, so disposing the indexer stops the batching.
            baseObserver.AddToCompositeDisposable(dispColl);

            if (Common.OIConfig.IsNotNull())
            {
                // The interval is in minutes; zero or less turns auto-start off.
                if (Common.OIConfig.IndexerAutoStartInterval > 0)
                {
                    // StartAutoIndexerObserver
                    var itemTokenObserver = _indexerIsRunningObserver
                        .Where(isRunning => !isRunning)
                        .Throttle(TimeSpan.FromMinutes(Common.OIConfig.IndexerAutoStartInterval));

                    // Throttle lets a "not running" signal through only after the interval passes
                    // with no newer one. With 30 minutes, the next full run starts 30 minutes
                    // after the most recent run ended.
                    itemTokenObserver
                    .Subscribe(x =>
                    {
                        // ContinueWith runs whatever the outcome of the start task, so
                        // appointments reload even when the run failed.
                        StartIndexAll()
                        .ContinueWith((t) =>
                        {
                            if (Common.ModulElledexTime || Common.OIConfig.IsDateEditDueDateControllerActive)
                            {
                                if (!Common.OIConfigUser.DisableAutoRefreshAppointments)
                                    Common.LoadTblAppointments(false);
                            }
                        });
                    })
                    .AddToCompositeDisposable(dispColl);
                }
            }
        }

        private void StartIndex(object state)
        {
            // The token arrives boxed as the callback state; null stands for no cancellation.
            RunIndex(state == null ? default(CancellationToken) : (CancellationToken)state);
        }

        /// <summary>
        /// Indexer Start
        /// </summary>
        /// <param name="ct">Cancellation Token</param>
        private void RunIndex(CancellationToken ct)
        {
            // When a run is already active this call does nothing, so runs never overlap.
            if (IsRunning == false)
            {
                try
                {
                    Thread.CurrentThread.Name = "Index";

                    // Returning here still passes through finally, so subscribers get "not
                    // running" and "completed" even for a skipped run.
                    if (ct.IsCancellationRequested || IsIndexerDisabled)
                        return;

                    // ' Indexer läuft
                    OnNextIsRunning(true);
                    // The flag is cleared at the start, so a restart requested during this run is
                    // still seen by RestartIfRequested afterwards.
                    isRestartRequested = false;

                    // Archived folders (HideArchiv true) are left out here; IndexTaskFolders
                    // covers archived task folders.
                    Common.OIConfig.Outlook.GetContactFolders()
                       .Concat(Common.OIConfig.Outlook.GetTaskFolders())
                       .Where(x => x.HideArchiv == false)
                       .ForEach(IndexFolder);

                    Common.OIConfig.Outlook.GetContactFolders().CheckMultipleEntryIDs<XPOContact>();
                    Common.OIConfig.Outlook.GetTaskFolders().CheckMultipleEntryIDs<XPOActivity>();

                    // With AD security groups, deleted tasks are checked on every run. Otherwise,
                    // and always for contacts, the check only happens when CheckDeletedItems was
                    // requested.
                    if (Common.OIConfig.UseADSecurityGroups && !CheckDeletedItems)
                    {
                        Common.OIConfig.Outlook.GetTaskFolders().CheckDeletedItems<XPOActivity>();
                    }

                    if (CheckDeletedItems == true)
                    {
                        // The flag is cleared before checking, so one request leads to one full
                        // deletion check even if the check throws.
                        CheckDeletedItems = false;
                        Common.OIConfig.Outlook.GetContactFolders().CheckDeletedItems<XPOContact>();
                        Common.OIConfig.Outlook.GetTaskFolders().CheckDeletedItems<XPOActivity>();


                        // Compaction follows the deletion check only for SQLite stores.
                        if (GetSQLStoreTyp == StoreKind.SQLITE)
                        {
                            CompactIndexDB();
                        }
                    }

                    // Wenn nicht deaktiviert  TEST
                    if (!Common.OIConfig.DisableCheckX400AndSMTPInIndex)
                    {
                        OutlookController.CheckX400AndSMTPInIndex();
                    }

                    // Termine aktualisieren, wenn wir im Termine-Modul oder im Planungsassistenten sind
                    if (Common.ModulElledexTime || Common.OIConfig.IsDateEditDueDateControllerActive)
                    {
                        Common.LoadTblAppointments(false);
                    }
                }
                catch (AccessViolationException aex)
                {
                    aex.Save();
                }
                catch (AggregateException axx)
                {
                    axx.Save();
                }
                catch (Exception ex)
                {
                    ex.Save();
                }
                finally
                {
                    // The running state turns off before completion is signalled; the auto-start
                    // throttle restarts from this value.
                    OnNextIsRunning(false);
                    OnNextIsCompleted();

                    // A mail-merge index rebuild applies to one run only.
                    isCreateNewMailMergeIndex = false;
                }
            }
        }

        private void IndexFolder(Configuration.Config.OutlookConfig.OLFolderConfig x)
        {
            using (var oLFolderIndexer = new FolderIndexWorker(x))
            {
                // Each folder gets its own worker, which is disposed once that folder is done, and
                // the run's mail-merge flag is passed on to it.
                oLFolderIndexer.IsCreateNewMailMergeIndex =
                isCreateNewMailMergeIndex;
                oLFolderIndexer.DoWork();
            }
        }

        /// <summary>
        /// The Task-taking signature lets this serve as a continuation of a run's task.
        /// </summary>
        private void OnRestartCompleted(Task task)
        {
            RestartIfRequested();
        }

        private void RestartIfRequested()
        {
            if (isRestartRequested)
            {
                StartIndexAll();
            }
        }

        /// <summary>
        /// Unlike RunIndex, this pass does not check IsRunning or the disabled setting, reads the
        /// shared _cancelToken field, and signals no completion.
        /// </summary>
        private void IndexTaskFolders()
        {
            try
            {
                Thread.CurrentThread.Name = "Index";

                if (_cancelToken.IsCancellationRequested)
                    return;

                // ' Indexer läuft
                OnNextIsRunning(true);

                Common.OIConfig.Outlook.GetTaskFolders()
                  .Where(x => x.HideArchiv == true)
                  .ForEach(x =>
                  {
                      using (var oLFolderIndexer = new FolderIndexWorker(x))
                      {
                          oLFolderIndexer.DoWork();
                      }
                  });

                return;
            }
            catch (AccessViolationException aex)
            {
                aex.Save();
            }
            catch (AggregateException axx)
            {
                axx.Save();
            }
            catch (Exception ex)
            {
                ex.Save();
            }
            finally
            {
                OnNextIsRunning(false);
            }
        }

        /// <summary>
        /// An immutable value that pairs an EntryID with whether it belongs to a contact, so the
        /// batch can be split by index type.
        /// </summary>
        private struct RefreshItem
        {
            public RefreshItem(string eid, bool isContact)
            {
                // Assigning default first gives every field a definite value before the
                // constructor sets the two readonly fields.
                this = default(RefreshItem);
                this._EntryID = eid;
                this._isContact = isContact;
            }

            private readonly string _EntryID;

            public string EntryID => this._EntryID;


            private readonly bool _isContact;

            public bool IsContact => this._isContact;
        }
    }
}
