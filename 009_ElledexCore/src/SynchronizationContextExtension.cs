using System;
using System.Threading;
using System.ComponentModel;

namespace Elledex.Core
{

    /// <summary>
    /// Static entry points that forward to the single SynchronizationContextManager instance.
    /// </summary>
    public static class SynchronizationContextExtension
    {

    /// <summary>
    /// Make sure the specified code snippet runs inside the UI thread.
    /// </summary>
    public static void RunInUIThread<T>(this T obj, Action action)
            {
                // The manager takes the action first and the object second, the reverse of this
                // method's parameters.
                SynchronizationContextManager.GetInstance().RunInUIThread(action, obj);
            }

        /// <summary>
        /// Make sure the specified code snippet runs inside the UI thread.
        /// </summary>
        public static void RunInUIThread<T>(this T obj, Action<T> action)
            {
                SynchronizationContextManager.GetInstance().RunInUIThread(action, obj);
            }

            /// <summary>
            /// Same as the other overloads, but for an action that produces a value.
            /// </summary>
            public static void RunInUIThread<T>(this T obj, Func<T> action)
            {
                SynchronizationContextManager.GetInstance().RunInUIThread(action, obj);
            }

            /// <summary>
            /// Wrapper for <see cref="AsyncOperationManager.SynchronizationContext"/>.
            /// </summary>
            public static SynchronizationContext GetCurrentSynchronizationContext(this ISynchronizeInvoke obj)
            {
                // Returns the calling thread's current context, or a default
                // SynchronizationContext when none is set, so callers never get null here.
                return AsyncOperationManager.SynchronizationContext;
            }

        }
}
