/*
 * Exposes two events, one raised when initialization is aborted and one for showing the install
 * wizard. Their add and remove accessors update the backing delegate fields without locks. Each
 * accessor reads the current delegate and builds a combined or reduced copy. It then publishes
 * that copy with a compare-and-swap, retrying if another thread changed the field in between.
 */
using Elledex.Core.Items;
using PGK.Extensions;
using System;
using System.Collections.Generic;
using System.Runtime.CompilerServices;
using System.Threading;
using NLog;
using Elledex.Enums;
using Microsoft.VisualBasic.ApplicationServices;
using PostSharp.Patterns.Diagnostics;

namespace Elledex.Core
{
    public partial class Initializations
    {
        #region Methods
        
        /// <summary>
        /// Subscribers live in the backing field as one multicast delegate, which is null when
        /// nobody is subscribed.
        /// </summary>
        public event InitializiationAbortedEventHandler InitializiationAborted
        {
            [CompilerGenerated] add
            {
                // Takes a snapshot of the field, and the loop refreshes it whenever another thread
                // wins the race.
                InitializiationAbortedEventHandler current = this.InitializiationAbortedEvent;
                InitializiationAbortedEventHandler expected;
                do
                {
                    expected = current;
                    // Combine returns a new delegate, so the field stays untouched until the
                    // exchange succeeds, and combining with null yields just the added handler.
                    InitializiationAbortedEventHandler updated = (InitializiationAbortedEventHandler)Delegate.Combine(expected, value);
                    // Stores updated only if the field still holds expected and returns what it
                    // held, so a different reference means a concurrent change and another pass.
                    current = Interlocked.CompareExchange<InitializiationAbortedEventHandler>(ref this.InitializiationAbortedEvent, updated, expected);
                }
                while ((object)current != (object)expected);
            }
            [CompilerGenerated] remove
            {
                InitializiationAbortedEventHandler current = this.InitializiationAbortedEvent;
                InitializiationAbortedEventHandler expected;
                do
                {
                    expected = current;
                    // Remove drops the last occurrence of value, returns the same delegate if
                    // value is absent, and returns null when the only handler is removed.
                    InitializiationAbortedEventHandler updated = (InitializiationAbortedEventHandler)Delegate.Remove(expected, value);
                    current = Interlocked.CompareExchange<InitializiationAbortedEventHandler>(ref this.InitializiationAbortedEvent, updated, expected);
                }
                while ((object)current != (object)expected);
            }
        }

        /// <summary>
        /// Uses the same compare-and-swap loop as the aborted event, applied to the install wizard
        /// handlers.
        /// </summary>
        public event ShowInstallWizardEventHandler ShowInstallWizard
        {
            [CompilerGenerated] add
            {
                ShowInstallWizardEventHandler current = this.ShowInstallWizardEvent;
                ShowInstallWizardEventHandler expected;
                do
                {
                    expected = current;
                    ShowInstallWizardEventHandler updated = (ShowInstallWizardEventHandler)Delegate.Combine(expected, value);
                    current = Interlocked.CompareExchange<ShowInstallWizardEventHandler>(ref this.ShowInstallWizardEvent, updated, expected);
                }
                while ((object)current != (object)expected);
            }
            [CompilerGenerated] remove
            {
                ShowInstallWizardEventHandler current = this.ShowInstallWizardEvent;
                ShowInstallWizardEventHandler expected;
                do
                {
                    expected = current;
                    ShowInstallWizardEventHandler updated = (ShowInstallWizardEventHandler)Delegate.Remove(expected, value);
                    current = Interlocked.CompareExchange<ShowInstallWizardEventHandler>(ref this.ShowInstallWizardEvent, updated, expected);
                }
                while ((object)current != (object)expected);
            }
        }

        #endregion
    }
}
