/*
 * Delays a value until calls to Process stop for a set period, then raises Result once with the
 * latest value. Each Process call stores the value and restarts one System.Timers.Timer. When the
 * timer elapses it is disposed, and handlers receive the stored message unless Cancel or Dispose
 * ran first. The timer property attaches and detaches the Elapsed handler whenever the timer is
 * replaced, so the next Process after a clear creates a new timer.
 */
using System;
using System.Timers;
using PGK.Extensions;

namespace Elledex.Core
{
    public class Throttle<T> : IDisposable
    {
        private Action<T> ResultEvent;

        public event Action<T> Result
        {
            add
            {
                // Retries until CompareExchange finds the field unchanged since it was read, so a
                // handler added by another thread at the same moment is not lost.
                Action<T> expected;
                Action<T> current = ResultEvent;
                do
                {
                    expected = current;
                    Action<T> updated = (Action<T>)Delegate.Combine(expected, value);
                    current = System.Threading.Interlocked.CompareExchange(ref ResultEvent, updated, expected);
                }
                while (current != expected);
            }
            remove
            {
                // Same retry loop as add, removing the handler instead.
                Action<T> expected;
                Action<T> current = ResultEvent;
                do
                {
                    expected = current;
                    Action<T> updated = (Action<T>)Delegate.Remove(expected, value);
                    current = System.Threading.Interlocked.CompareExchange(ref ResultEvent, updated, expected);
                }
                while (current != expected);
            }
        }

        public Throttle()
        {
            periodInMilliseconds = 500;
        }
        /// <summary>
        /// The period becomes the timer Interval when a timer is created; the parameterless
        /// constructor uses 500 ms.
        /// </summary>
        public Throttle(int periodInMilliseconds)
        {
            this.periodInMilliseconds = 500;
            this.periodInMilliseconds = periodInMilliseconds;
        }

        private System.Timers.Timer _timer;
        private T message;
        private bool canceled;
        private readonly int periodInMilliseconds;
        private bool disposed;

        private System.Timers.Timer timer
        {
            get
            {
                return _timer;
            }

            // A new delegate to the same method and target compares equal, so the removal matches
            // the handler added earlier.
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                ElapsedEventHandler elapsedHandler = new ElapsedEventHandler(timer_Elapsed);
                if (_timer != null)
                {
                    _timer.Elapsed -= elapsedHandler;
                }

                _timer = value;
                if (_timer != null)
                {
                    _timer.Elapsed += elapsedHandler;
                }
            }
        }

        /// <summary>
        /// With a 500 ms period, calls at 0 ms and 300 ms give one Result near 800 ms carrying the
        /// second value.
        /// </summary>
        public void Process(T t)
        {
            message = t;
            canceled = false;
            if (timer.IsNull())
            {
                timer = new System.Timers.Timer();
                timer.Interval = periodInMilliseconds;
                timer.Start();
            }
            else
            {
                // Stop then Start restarts the full interval from now.
                timer.Stop();
                timer.Start();
            }
        }
        private void timer_Elapsed(object sender, ElapsedEventArgs e)
        {
            ClearTimer();
            if (!(disposed || canceled))
            {
                // The local copy fixes which handlers run even if some are removed during the
                // call.
                Action<T> resultEvent = ResultEvent;
                resultEvent?.Invoke(message);
            }
        }
        private void ClearTimer()
        {
            timer?.Dispose();
            timer = null;
        }

        /// <summary>
        /// A later Process clears the flag and starts a new period.
        /// </summary>
        public void Cancel()
        {
            canceled = true;
            ClearTimer();
        }

        protected virtual void Dispose(bool disposing)
        {
            if (!disposed && disposing)
            {
                ClearTimer();
            }

            // This is set even when disposing is false, which stops a later Elapsed from raising
            // Result.
            disposed = true;
        }

        public void Dispose()
        {
            Dispose(disposing: true);
            GC.SuppressFinalize(this);
        }
    }
}
