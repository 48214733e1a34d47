using System;

namespace Elledex.Forms;
// Elledex.Forms

public partial class ElledexRecorder
{
    // Events
    public event NewStateEventHandler NewState
    {
        // Lock-free add: snapshot the delegate, build a new combined delegate, and publish it only
        // if the field still holds the snapshot, retrying otherwise so concurrent subscribers are
        // not lost.
        add
        {
            NewStateEventHandler nEWState;
            NewStateEventHandler nEWState2;
            NewStateEventHandler value2;
            do
            {
                nEWState = NewStateEvent;
                nEWState2 = nEWState;
                value2 = (NewStateEventHandler)Delegate.Combine(nEWState2, value);
                // CompareExchange returns the value actually found; if it differs from the
                // snapshot another thread changed the field first and the loop rebuilds from the
                // newer list.
                nEWState = System.Threading.Interlocked.CompareExchange(ref NewStateEvent, value2, nEWState2);
            }
            while ((object)nEWState != nEWState2);
        }
        remove
        {
            NewStateEventHandler nEWState;
            NewStateEventHandler nEWState2;
            NewStateEventHandler value2;
            do
            {
                nEWState = NewStateEvent;
                nEWState2 = nEWState;
                // Removing a handler that is not subscribed leaves the list unchanged; removing
                // the last one yields null, which later adds combine with normally.
                value2 = (NewStateEventHandler)Delegate.Remove(nEWState2, value);
                nEWState = System.Threading.Interlocked.CompareExchange(ref NewStateEvent, value2, nEWState2);
            }
            while ((object)nEWState != nEWState2);
        }
    }

    /// <summary>
    /// Same compare-and-swap retry pattern as NewState, so add and remove are thread-safe without a
    /// lock.
    /// </summary>
    public event PlayModusStateChangedEventHandler PlayModusStateChanged
    {
        add
        {
            PlayModusStateChangedEventHandler playModusStateChanged;
            PlayModusStateChangedEventHandler playModusStateChanged2;
            PlayModusStateChangedEventHandler value2;
            do
            {
                playModusStateChanged = PlayModusStateChangedEvent;
                playModusStateChanged2 = playModusStateChanged;
                value2 = (PlayModusStateChangedEventHandler)Delegate.Combine(playModusStateChanged2, value);
                playModusStateChanged = System.Threading.Interlocked.CompareExchange(ref PlayModusStateChangedEvent, value2, playModusStateChanged2);
            }
            while ((object)playModusStateChanged != playModusStateChanged2);
        }
        remove
        {
            PlayModusStateChangedEventHandler playModusStateChanged;
            PlayModusStateChangedEventHandler playModusStateChanged2;
            PlayModusStateChangedEventHandler value2;
            do
            {
                playModusStateChanged = PlayModusStateChangedEvent;
                playModusStateChanged2 = playModusStateChanged;
                value2 = (PlayModusStateChangedEventHandler)Delegate.Remove(playModusStateChanged2, value);
                playModusStateChanged = System.Threading.Interlocked.CompareExchange(ref PlayModusStateChangedEvent, value2, playModusStateChanged2);
            }
            while ((object)playModusStateChanged != playModusStateChanged2);
        }
    }
}
