using System;
using DevExpress.XtraBars.Ribbon;
namespace Elledex.Forms
{
    public partial class ViewsForm : RibbonForm
    {
        /// <summary>
        /// Subscribing is lock-free: each add or remove builds a new delegate list and swaps it in
        /// only if no other thread changed the field meanwhile.
        /// </summary>
        public event ElledexOpenContactEventHandler ElledexOpenContact
        {
            add
            {
                ElledexOpenContactEventHandler ElledexOpenContactEvent = default;
                ElledexOpenContactEventHandler temp1 = this.ElledexOpenContactEvent;
                do
                {
                    ElledexOpenContactEvent = temp1;
                    ElledexOpenContactEventHandler temp2 = (ElledexOpenContactEventHandler)Delegate.Combine(ElledexOpenContactEvent, value);
                    // CompareExchange returns the field's value before the swap; if that differs
                    // from the snapshot, another thread won the race and the loop retries with the
                    // newer list.
                    temp1 = System.Threading.Interlocked.CompareExchange(ref this.ElledexOpenContactEvent, temp2, ElledexOpenContactEvent);
                }
                while (temp1 != ElledexOpenContactEvent);
            }

            remove
            {
                ElledexOpenContactEventHandler ElledexOpenContactEvent = default;
                ElledexOpenContactEventHandler temp1 = this.ElledexOpenContactEvent;
                do
                {
                    ElledexOpenContactEvent = temp1;
                    // Delegate.Remove drops only the last matching entry, so a handler added twice
                    // needs two removals; removing one never added leaves the list unchanged, and
                    // removing the last leaves null.
                    ElledexOpenContactEventHandler temp2 = (ElledexOpenContactEventHandler)Delegate.Remove(ElledexOpenContactEvent, value);
                    temp1 = System.Threading.Interlocked.CompareExchange(ref this.ElledexOpenContactEvent, temp2, ElledexOpenContactEvent);
                }
                while (temp1 != ElledexOpenContactEvent);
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
                ElledexNewCallEventHandler ElledexNewCallEvent = default;
                ElledexNewCallEventHandler temp1 = this.ElledexNewCallEvent;
                do
                {
                    ElledexNewCallEvent = temp1;
                    ElledexNewCallEventHandler temp2 = (ElledexNewCallEventHandler)Delegate.Combine(ElledexNewCallEvent, value);
                    temp1 = System.Threading.Interlocked.CompareExchange(ref this.ElledexNewCallEvent, temp2, ElledexNewCallEvent);
                }
                while (temp1 != ElledexNewCallEvent);
            }

            remove
            {
                ElledexNewCallEventHandler ElledexNewCallEvent = default;
                ElledexNewCallEventHandler temp1 = this.ElledexNewCallEvent;
                do
                {
                    ElledexNewCallEvent = temp1;
                    ElledexNewCallEventHandler temp2 = (ElledexNewCallEventHandler)Delegate.Remove(ElledexNewCallEvent, value);
                    temp1 = System.Threading.Interlocked.CompareExchange(ref this.ElledexNewCallEvent, temp2, ElledexNewCallEvent);
                }
                while (temp1 != ElledexNewCallEvent);
            }
        }
    }
}
