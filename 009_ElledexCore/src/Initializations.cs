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
        /// Handlers may be added or removed from any thread without a lock; each change replaces
        /// the whole list atomically.
        /// </summary>
        public event InitializiationAbortedEventHandler InitializiationAborted
        {
            [CompilerGenerated] add
            {
                InitializiationAbortedEventHandler initializiationAbortedEventHandler = this.InitializiationAbortedEvent;
                InitializiationAbortedEventHandler initializiationAbortedEventHandler2;
                do
                {
                    initializiationAbortedEventHandler2 = initializiationAbortedEventHandler;
                    // Delegate lists are immutable, so Combine builds a new list rather than
                    // changing the shared one. Combining with a null field yields just the new
                    // handler, and a null value leaves the list as it was.
                    InitializiationAbortedEventHandler value2 = (InitializiationAbortedEventHandler)Delegate.Combine(initializiationAbortedEventHandler2, value);
                    // CompareExchange stores the new list only if the field still holds the list
                    // this pass was built from, and returns whatever the field held. If another
                    // thread changed it in between, the loop retries with that newer list, so no
                    // concurrent subscription is lost.
                    initializiationAbortedEventHandler = Interlocked.CompareExchange<InitializiationAbortedEventHandler>(ref this.InitializiationAbortedEvent, value2, initializiationAbortedEventHandler2);
                }
                while ((object)initializiationAbortedEventHandler != (object)initializiationAbortedEventHandler2);
            }
            [CompilerGenerated] remove
            {
                InitializiationAbortedEventHandler initializiationAbortedEventHandler = this.InitializiationAbortedEvent;
                InitializiationAbortedEventHandler initializiationAbortedEventHandler2;
                do
                {
                    initializiationAbortedEventHandler2 = initializiationAbortedEventHandler;
                    // Remove drops only the last matching entry, so a handler added twice needs
                    // two removals. A handler that is not present leaves the list unchanged, and
                    // removing the only handler leaves the field null.
                    InitializiationAbortedEventHandler value2 = (InitializiationAbortedEventHandler)Delegate.Remove(initializiationAbortedEventHandler2, value);
                    initializiationAbortedEventHandler = Interlocked.CompareExchange<InitializiationAbortedEventHandler>(ref this.InitializiationAbortedEvent, value2, initializiationAbortedEventHandler2);
                }
                while ((object)initializiationAbortedEventHandler != (object)initializiationAbortedEventHandler2);
            }
        }

        /// <summary>
        /// Follows the same lock-free pattern as InitializiationAborted.
        /// </summary>
        public event ShowInstallWizardEventHandler ShowInstallWizard
        {
            [CompilerGenerated] add
            {
                ShowInstallWizardEventHandler showInstallWizardEventHandler = this.ShowInstallWizardEvent;
                ShowInstallWizardEventHandler showInstallWizardEventHandler2;
                do
                {
                    showInstallWizardEventHandler2 = showInstallWizardEventHandler;
                    ShowInstallWizardEventHandler value2 = (ShowInstallWizardEventHandler)Delegate.Combine(showInstallWizardEventHandler2, value);
                    showInstallWizardEventHandler = Interlocked.CompareExchange<ShowInstallWizardEventHandler>(ref this.ShowInstallWizardEvent, value2, showInstallWizardEventHandler2);
                }
                while ((object)showInstallWizardEventHandler != (object)showInstallWizardEventHandler2);
            }
            [CompilerGenerated] remove
            {
                ShowInstallWizardEventHandler showInstallWizardEventHandler = this.ShowInstallWizardEvent;
                ShowInstallWizardEventHandler showInstallWizardEventHandler2;
                do
                {
                    showInstallWizardEventHandler2 = showInstallWizardEventHandler;
                    ShowInstallWizardEventHandler value2 = (ShowInstallWizardEventHandler)Delegate.Remove(showInstallWizardEventHandler2, value);
                    showInstallWizardEventHandler = Interlocked.CompareExchange<ShowInstallWizardEventHandler>(ref this.ShowInstallWizardEvent, value2, showInstallWizardEventHandler2);
                }
                while ((object)showInstallWizardEventHandler != (object)showInstallWizardEventHandler2);
            }
        }

        #endregion
    }
}
