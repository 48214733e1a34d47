/*
 * Adds and removes handlers for two import events without taking a lock. Each accessor reads the
 * backing delegate field, builds a new combined or reduced delegate, and publishes it with a
 * compare-and-swap. If another thread changed the field in between, the swap fails and the loop
 * retries.
 */
using PostSharp.Patterns.Diagnostics;
using System;
using System.Threading;

namespace Elledex.Core
{
    public partial class Importer : IDisposable
    {
        public event ImportCompleteEventHandler ImportComplete
        {
            add
            {
                // A snapshot of the field; delegates are immutable, so building the new one never
                // alters the list other threads see.
                ImportCompleteEventHandler current = ImportCompleteEvent;
                ImportCompleteEventHandler previous;
                do
                {
                    previous = current;
                    // When no handler is registered yet, previous is null and Combine returns
                    // value itself.
                    ImportCompleteEventHandler combined = (ImportCompleteEventHandler)Delegate.Combine(previous, value);
                    // CompareExchange returns the field's value before the call, so a result other
                    // than previous means the write was skipped and the loop reruns with that
                    // newer value.
                    current = Interlocked.CompareExchange(ref ImportCompleteEvent, combined, previous);
                }
                while (current != previous);
            }
            remove
            {
                ImportCompleteEventHandler current = ImportCompleteEvent;
                ImportCompleteEventHandler previous;
                do
                {
                    previous = current;
                    // Removing a handler that was never added returns previous unchanged; removing
                    // the last one yields null.
                    ImportCompleteEventHandler reduced = (ImportCompleteEventHandler)Delegate.Remove(previous, value);
                    current = Interlocked.CompareExchange(ref ImportCompleteEvent, reduced, previous);
                }
                while (current != previous);
            }
        }

        /// <summary>
        /// Same retry scheme as ImportComplete, applied to the MailImportedEvent field.
        /// </summary>
        public event MailImportedEventHandler MailImported
        {
            add
            {
                MailImportedEventHandler current = MailImportedEvent;
                MailImportedEventHandler previous;
                do
                {
                    previous = current;
                    MailImportedEventHandler combined = (MailImportedEventHandler)Delegate.Combine(previous, value);
                    current = Interlocked.CompareExchange(ref MailImportedEvent, combined, previous);
                }
                while (current != previous);
            }
            remove
            {
                MailImportedEventHandler current = MailImportedEvent;
                MailImportedEventHandler previous;
                do
                {
                    previous = current;
                    MailImportedEventHandler reduced = (MailImportedEventHandler)Delegate.Remove(previous, value);
                    current = Interlocked.CompareExchange(ref MailImportedEvent, reduced, previous);
                }
                while (current != previous);
            }
        }
    }
}
