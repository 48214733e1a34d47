/*
 * Starts background indexing runs on the shared Indexer instance and keeps them from overlapping.
 * Each start path cancels any previous token source and creates a fresh token. It then disposes
 * the previous task if it has finished and launches new work whose exceptions are ignored.
 * Failures during startup are logged and swallowed.
 */
using System;
using System.Threading;
using System.Threading.Tasks;
using Microsoft.VisualBasic.CompilerServices;

namespace Elledex.Core;

public sealed partial class Indexer : IDisposable
{
    public static Task StartIndexAll()
    {
        // For an SQL store, the data cache node is reset before a full run starts with no delay.
        if (GetSQLStoreTyp == StoreKind.SQL)
        {
            ResetDataCacheNode();
        }
        return GetInstance().StartIndexAll(0);
    }

    public Task StartIndexAll(int delay)
    {
        // When a run is already active, nothing is restarted and the current task is returned as
        // is.
        if (!IsRunning)
        {
            try
            {
                if (cancelTokenSource.IsNotNull())
                {
                    // Cancelling the old source tells any earlier work still holding its token to
                    // stop before the new token replaces it.
                    cancelTokenSource.Cancel();
                }
                cancelTokenSource = new CancellationTokenSource();
                _cancelToken = cancelTokenSource.Token;
                // Only a task in a final state is disposed, because disposing one that is still
                // pending throws.
                if (indexerTask.IsNotNull() && indexerTask.Status.EqualsAny(new TaskStatus[3]
                {
                    TaskStatus.Canceled,
                    TaskStatus.Faulted,
                    TaskStatus.RanToCompletion
                }))
                {
                    indexerTask.Dispose();
                }
                // After the delay, StartIndex receives the token as its state object, and
                // OnRestartCompleted then runs whether the run succeeded, faulted or was
                // cancelled.
                indexerTask = Task.Factory.StartNewDelayed(delay, new Action<object>(StartIndex), (object)CancelToken).ContinueWith(new Action<Task>(OnRestartCompleted)).IgnoreExceptions();
            }
            catch (AccessViolationException ex)
            {
                ProjectData.SetProjectError(ex);
                MiscellaneousExtension.Save(ex, "");
                ProjectData.ClearProjectError();
            }
            catch (AggregateException ex)
            {
                ProjectData.SetProjectError(ex);
                MiscellaneousExtension.Save(ex, "");
                ProjectData.ClearProjectError();
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                MiscellaneousExtension.Save(ex, "");
                ProjectData.ClearProjectError();
            }
        }
        return indexerTask;
    }

    public Task StartIndexArchiveFolder()
    {
        if (IsRunning)
        {
            return indexerTask;
        }
        try
        {
            if (cancelTokenSource.IsNotNull())
            {
                cancelTokenSource.Cancel();
            }
            cancelTokenSource = new CancellationTokenSource();
            _cancelToken = cancelTokenSource.Token;
            if (indexerTask.IsNotNull() && indexerTask.Status.EqualsAny(new TaskStatus[3]
            {
                TaskStatus.Canceled,
                TaskStatus.Faulted,
                TaskStatus.RanToCompletion
            }))
            {
                indexerTask.Dispose();
            }
            // Unlike a full run, folder indexing starts at once, with no delay and no completion
            // callback.
            indexerTask = Task.Run(new Action(IndexTaskFolders), CancelToken).IgnoreExceptions();
        }
        catch (AccessViolationException ex)
        {
            ProjectData.SetProjectError(ex);
            MiscellaneousExtension.Save(ex, "");
            ProjectData.ClearProjectError();
            return indexerTask;
        }
        catch (AggregateException ex)
        {
            ProjectData.SetProjectError(ex);
            MiscellaneousExtension.Save(ex, "");
            ProjectData.ClearProjectError();
            return indexerTask;
        }
        catch (Exception ex)
        {
            ProjectData.SetProjectError(ex);
            MiscellaneousExtension.Save(ex, "");
            ProjectData.ClearProjectError();
            return indexerTask;
        }
        return indexerTask;
    }

    public static void RestartRequested()
    {
        if (IsRunning)
        {
            // Only the flag is set here, so no task is started or cancelled while a run is active.
            GetInstance().isRestartRequested = true;
        }
        else
        {
            StartIndexAll();
        }
    }
}
