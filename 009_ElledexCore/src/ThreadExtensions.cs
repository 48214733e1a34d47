using System;
using System.Threading;

namespace Elledex.Core
{
    public static class ThreadExtensions
    {
        /// <summary>Runs the action on a new background thread and returns at once.</summary>
        public static void InvokeActionInNewThread(Action action)
        {
            new Thread(() => action()) { IsBackground = true }.Start();
        }
    }
}
