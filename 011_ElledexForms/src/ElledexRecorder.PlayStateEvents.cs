/*
 * Exposes ElledexRecorder's NewState and PlayModusStateChanged events through explicit add and
 * remove accessors that update each backing delegate field without a lock. Each accessor reads the
 * field, builds a combined or reduced delegate, and publishes it with Interlocked.CompareExchange,
 * retrying if another thread changed the field meanwhile, so no subscription is lost.
 */
using System;

namespace Elledex.Forms;
// Elledex.Forms

public partial class ElledexRecorder
{
    // Events
    public event NewStateEventHandler NewState
    {
        // The loop repeats until the field still holds the snapshot taken at the start of the
        // pass; a concurrent add or remove forces another pass with the fresh value.
        add
        {
            NewStateEventHandler current;
            NewStateEventHandler previous;
            NewStateEventHandler changed;
            do
            {
                current = NewStateEvent;
                previous = current;
                // Combine returns a new delegate list; a null value leaves the list unchanged, and
                // a null field yields just value.
                changed = (NewStateEventHandler)Delegate.Combine(previous, value);
                current = System.Threading.Interlocked.CompareExchange(ref NewStateEvent, changed, previous);
            }
            while ((object)current != previous);
        }
        remove
        {
            NewStateEventHandler current;
            NewStateEventHandler previous;
            NewStateEventHandler changed;
            do
            {
                current = NewStateEvent;
                previous = current;
                // Remove drops the last matching occurrence; if value was never added, the list
                // comes back unchanged and the exchange still succeeds.
                changed = (NewStateEventHandler)Delegate.Remove(previous, value);
                current = System.Threading.Interlocked.CompareExchange(ref NewStateEvent, changed, previous);
            }
            while ((object)current != previous);
        }
    }

    public event PlayModusStateChangedEventHandler PlayModusStateChanged
    {
        add
        {
            PlayModusStateChangedEventHandler current;
            PlayModusStateChangedEventHandler previous;
            PlayModusStateChangedEventHandler changed;
            do
            {
                current = PlayModusStateChangedEvent;
                previous = current;
                // The same retry pattern as NewState, applied to the play-mode handler field.
                changed = (PlayModusStateChangedEventHandler)Delegate.Combine(previous, value);
                current = System.Threading.Interlocked.CompareExchange(ref PlayModusStateChangedEvent, changed, previous);
            }
            while ((object)current != previous);
        }
        remove
        {
            PlayModusStateChangedEventHandler current;
            PlayModusStateChangedEventHandler previous;
            PlayModusStateChangedEventHandler changed;
            do
            {
                current = PlayModusStateChangedEvent;
                previous = current;
                changed = (PlayModusStateChangedEventHandler)Delegate.Remove(previous, value);
                current = System.Threading.Interlocked.CompareExchange(ref PlayModusStateChangedEvent, changed, previous);
            }
            while ((object)current != previous);
        }
    }
}
