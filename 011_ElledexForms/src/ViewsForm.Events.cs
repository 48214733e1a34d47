/*
 * Keeps two public events whose add and remove accessors update the backing delegate field with a
 * compare-and-swap retry loop instead of a lock. Each accessor builds a new delegate from a
 * snapshot of the field and publishes it only if the field still holds that snapshot.
 */
using System;
using DevExpress.XtraBars.Ribbon;
namespace Elledex.Forms
{
    public partial class ViewsForm : RibbonForm
    {
        public event ElledexOpenContactEventHandler ElledexOpenContact
        {
            add
            {
                ElledexOpenContactEventHandler snapshot = default;
                ElledexOpenContactEventHandler current = this.ElledexOpenContactEvent;
                do
                {
                    snapshot = current;
                    // Combine with a null snapshot yields value alone, so the first subscriber
                    // needs no special case.
                    ElledexOpenContactEventHandler updated = (ElledexOpenContactEventHandler)Delegate.Combine(snapshot, value);
                    // CompareExchange stores updated only while the field still equals snapshot,
                    // and returns what the field held; a different result means another add or
                    // remove got in first, so the loop rebuilds from that newer list.
                    current = System.Threading.Interlocked.CompareExchange(ref this.ElledexOpenContactEvent, updated, snapshot);
                }
                while (current != snapshot);
            }

            remove
            {
                ElledexOpenContactEventHandler snapshot = default;
                ElledexOpenContactEventHandler current = this.ElledexOpenContactEvent;
                do
                {
                    snapshot = current;
                    // Remove drops the last matching occurrence; an unknown handler leaves the
                    // list unchanged, and removing the only handler leaves the field null.
                    ElledexOpenContactEventHandler updated = (ElledexOpenContactEventHandler)Delegate.Remove(snapshot, value);
                    current = System.Threading.Interlocked.CompareExchange(ref this.ElledexOpenContactEvent, updated, snapshot);
                }
                while (current != snapshot);
            }
        }

        /// <summary>
        /// Same compare-and-swap pattern as ElledexOpenContact; keep both in step when changing
        /// either.
        /// </summary>
        public event ElledexNewCallEventHandler ElledexNewCall
        {
            add
            {
                ElledexNewCallEventHandler snapshot = default;
                ElledexNewCallEventHandler current = this.ElledexNewCallEvent;
                do
                {
                    snapshot = current;
                    ElledexNewCallEventHandler updated = (ElledexNewCallEventHandler)Delegate.Combine(snapshot, value);
                    current = System.Threading.Interlocked.CompareExchange(ref this.ElledexNewCallEvent, updated, snapshot);
                }
                while (current != snapshot);
            }

            remove
            {
                ElledexNewCallEventHandler snapshot = default;
                ElledexNewCallEventHandler current = this.ElledexNewCallEvent;
                do
                {
                    snapshot = current;
                    // If value was never subscribed, updated equals snapshot, the swap still
                    // succeeds and the loop ends after one pass.
                    ElledexNewCallEventHandler updated = (ElledexNewCallEventHandler)Delegate.Remove(snapshot, value);
                    current = System.Threading.Interlocked.CompareExchange(ref this.ElledexNewCallEvent, updated, snapshot);
                }
                while (current != snapshot);
            }
        }
    }
}
