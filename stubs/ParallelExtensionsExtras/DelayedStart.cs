// Stand-in for ParallelExtensionsExtras: the delayed start with a cancellation token, as 011's ContactForm calls it.
namespace System.Threading.Tasks
{
    public static class TaskFactoryDelayedExtensions
    {
        /// <summary>Starts the action once the delay has passed, unless the token was cancelled by then.</summary>
        public static Task StartNewDelayed(this TaskFactory factory, int millisecondsDelay, Action action, CancellationToken cancellationToken) =>
            Task.Delay(millisecondsDelay, cancellationToken).ContinueWith(_ => action(), cancellationToken, TaskContinuationOptions.OnlyOnRanToCompletion, factory.Scheduler ?? TaskScheduler.Default);
    }
}
