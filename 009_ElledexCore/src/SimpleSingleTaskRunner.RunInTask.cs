using System;
using System.Threading;
using System.Threading.Tasks;

namespace Elledex.Core
{
    public partial class SimpleSingleTaskRunner
    {
        /// <summary>Whether a new job may start (none is running).</summary>
        public bool TaskStart() => !IsRunning;

        /// <summary>
        /// Runs the job on a worker and then, back on the caller's context, calls completed, error (with
        /// the job's exception) or cancelled (when it was cancelled). Title, text and owner name the
        /// job for a progress display.
        /// </summary>
        public async Task RunInTask(Action<CancellationToken> action, Action<Task> completed = null, Action<Exception> error = null, Action cancelled = null,
            string title = "", string text = "", System.Windows.Forms.IWin32Window owner = null)
        {
            var task = Run(action);
            try
            {
                await task;
                if (_cancel != null && _cancel.IsCancellationRequested)
                    cancelled?.Invoke();
                else
                    completed?.Invoke(task);
            }
            catch (OperationCanceledException)
            {
                cancelled?.Invoke();
            }
            catch (Exception ex)
            {
                error?.Invoke(ex);
            }
        }
    }
}
