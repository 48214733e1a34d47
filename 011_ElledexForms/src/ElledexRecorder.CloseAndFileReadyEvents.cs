/*
 * Implements the CloseForm and FileReady events with add and remove accessors that update their
 * backing delegate fields without a lock. Each accessor reads the current delegate, builds a new
 * combined or reduced delegate, and publishes it with Interlocked.CompareExchange, retrying
 * whenever another thread changed the field in between.
 */
using System;
using System.Threading;

namespace Elledex.Forms
{
    public partial class ElledexRecorder
    {
        public event CloseFormEventHandler CloseForm
        {
            add
            {
                CloseFormEventHandler current = CloseFormEvent;
                CloseFormEventHandler previous;
                do
                {
                    previous = current;
                    // Delegates are immutable, so Combine returns a new invocation list and the
                    // field is untouched until the exchange succeeds.
                    var combined = (CloseFormEventHandler)Delegate.Combine(previous, value);
                    // CompareExchange returns the field's value from before the call; if it
                    // differs from previous, another thread won the race and the loop retries with
                    // that newer value.
                    current = Interlocked.CompareExchange(ref CloseFormEvent, combined, previous);
                }
                while (current != previous);
            }
            remove
            {
                CloseFormEventHandler current = CloseFormEvent;
                CloseFormEventHandler previous;
                do
                {
                    previous = current;
                    // Removing a handler that was never added leaves the list unchanged, and
                    // removing the only handler yields null.
                    var reduced = (CloseFormEventHandler)Delegate.Remove(previous, value);
                    current = Interlocked.CompareExchange(ref CloseFormEvent, reduced, previous);
                }
                while (current != previous);
            }
        }

        public event FileReadyEventHandler FileReady
        {
            add
            {
                FileReadyEventHandler current = FileReadyEvent;
                FileReadyEventHandler previous;
                do
                {
                    previous = current;
                    var combined = (FileReadyEventHandler)Delegate.Combine(previous, value);
                    // Same retry loop as CloseForm, applied to the FileReady backing field.
                    current = Interlocked.CompareExchange(ref FileReadyEvent, combined, previous);
                }
                while (current != previous);
            }
            remove
            {
                FileReadyEventHandler current = FileReadyEvent;
                FileReadyEventHandler previous;
                do
                {
                    previous = current;
                    var reduced = (FileReadyEventHandler)Delegate.Remove(previous, value);
                    current = Interlocked.CompareExchange(ref FileReadyEvent, reduced, previous);
                }
                while (current != previous);
            }
        }
    }
}
