/*
 * Declares two events whose add and remove accessors update their backing delegate fields without
 * locks. Each accessor reads the field and builds a new combined or reduced delegate. It then
 * publishes that delegate with Interlocked.CompareExchange, retrying if another thread changed the
 * field in between, so concurrent subscriptions are not lost.
 */
namespace Elledex.Forms
{
    using System;
    using System.Threading;

    public partial class ElledexRecorder
    {
        public event NewRecButtonStateEventHandler NewRecButtonState
        {
            add
            {
                // Delegates are immutable, so Combine returns a new instance and this snapshot
                // stays unchanged.
                NewRecButtonStateEventHandler current = NewRecButtonStateEvent;
                NewRecButtonStateEventHandler previous;
                do
                {
                    previous = current;
                    var combined = (NewRecButtonStateEventHandler)Delegate.Combine(previous, value);
                    // Stores combined only if the field still holds previous; otherwise returns
                    // the newer value, and the loop retries with it.
                    current = Interlocked.CompareExchange(ref NewRecButtonStateEvent, combined, previous);
                }
                while (!ReferenceEquals(current, previous));
            }
            remove
            {
                NewRecButtonStateEventHandler current = NewRecButtonStateEvent;
                NewRecButtonStateEventHandler previous;
                do
                {
                    previous = current;
                    // Remove returns previous unchanged when value is not subscribed, and null
                    // once the last handler goes, which clears the field.
                    var reduced = (NewRecButtonStateEventHandler)Delegate.Remove(previous, value);
                    current = Interlocked.CompareExchange(ref NewRecButtonStateEvent, reduced, previous);
                }
                while (!ReferenceEquals(current, previous));
            }
        }

        /// <summary>
        /// Same compare-and-swap pattern as NewRecButtonState, on its own field.
        /// </summary>
        public event NewRecModeEventHandler NewRecMode
        {
            add
            {
                NewRecModeEventHandler current = NewRecModeEvent;
                NewRecModeEventHandler previous;
                do
                {
                    previous = current;
                    var combined = (NewRecModeEventHandler)Delegate.Combine(previous, value);
                    current = Interlocked.CompareExchange(ref NewRecModeEvent, combined, previous);
                }
                while (!ReferenceEquals(current, previous));
            }
            remove
            {
                NewRecModeEventHandler current = NewRecModeEvent;
                NewRecModeEventHandler previous;
                do
                {
                    previous = current;
                    var reduced = (NewRecModeEventHandler)Delegate.Remove(previous, value);
                    current = Interlocked.CompareExchange(ref NewRecModeEvent, reduced, previous);
                }
                while (!ReferenceEquals(current, previous));
            }
        }
    }
}
