/*
 * Runs one cancellable action at a time on a background task; Run replaces the previous task and
 * token source, and Cancel only signals the token the action receives.
 */
using System.Threading;

using System.Threading.Tasks;


namespace Elledex.Core
{

    public partial class SimpleSingleTaskRunner
    {
        private bool _isRunning;
        private Task _Task;
        private CancellationTokenSource _cancel;


        public bool IsRunning => _isRunning;


        public Task Run(System.Action<CancellationToken> action)
        {
            if (IsRunning)
            {
                // While busy, a second call is not queued; it returns a task that only shows a
                // message.
                return Task.Run(() => ControlExtension.ShowMsgBox("Es läuft schon ein Task!"));
            }

            _cancel?.Dispose();
            _Task?.Dispose();

            _cancel = new CancellationTokenSource();
            _Task = new Task(() => action(_cancel.Token), _cancel.Token);

            Task.ContinueWith(a => _isRunning = false);


            // Set before Start so the continuation, which clears it however the task ends, cannot
            // run first.
            _isRunning = true;

            Task.Start();


            return Task;



        }

        public Task Task => _Task;

        public void Cancel()
        {
            _cancel?.Cancel();

        }
    }
}
