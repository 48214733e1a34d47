// Stand-in for ParallelExtensionsExtras: StartNewDelayed and IgnoreExceptions, as the project calls them.
namespace System.Threading.Tasks
{
    public static class TaskFactoryExtensions
    {
        /// <summary>Starts the action on the factory's scheduler once the delay has passed.</summary>
        public static Task StartNewDelayed(this TaskFactory factory, int millisecondsDelay, Action action) =>
            Task.Delay(millisecondsDelay).ContinueWith(_ => action(), factory.CancellationToken, TaskContinuationOptions.None, factory.Scheduler ?? TaskScheduler.Default);

        public static Task StartNewDelayed(this TaskFactory factory, int millisecondsDelay, Action<object> action, object state) =>
            Task.Delay(millisecondsDelay).ContinueWith(_ => action(state), factory.CancellationToken, TaskContinuationOptions.None, factory.Scheduler ?? TaskScheduler.Default);
    }

    public static class TaskExtrasExtensions
    {
        /// <summary>Observes the task's exception so that a fault goes unreported.</summary>
        public static Task IgnoreExceptions(this Task task)
        {
            task.ContinueWith(t => { var ignored = t.Exception; }, TaskContinuationOptions.OnlyOnFaulted | TaskContinuationOptions.ExecuteSynchronously);
            return task;
        }
    }
}
