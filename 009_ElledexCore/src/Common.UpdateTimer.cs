namespace Elledex.Core
{
    public static partial class Common
    {
        /// <summary>Checks hourly whether an automatic update is due (CheckForUpdates restarts it after each check).</summary>
        private static readonly System.Timers.Timer UpdateTimer = CreateUpdateTimer();

        private static System.Timers.Timer CreateUpdateTimer()
        {
            var timer = new System.Timers.Timer(60 * 60 * 1000) { AutoReset = true };
            timer.Elapsed += (s, e) => CheckForUpdates(false);
            return timer;
        }
    }
}
