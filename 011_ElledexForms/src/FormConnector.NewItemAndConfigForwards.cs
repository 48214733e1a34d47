/*
 * Exposes four public entry points of the form connector, each tagged with PostSharp's Log aspect
 * and forwarding to another method of this class with any argument unchanged; they hold no state
 * and need no call order.
 */
using Elledex.Core;
using static Elledex.Core.Configuration.Config.OutlookConfig;
using PostSharp.Patterns.Diagnostics;
using System;

namespace Elledex.Forms
{
    public sealed partial class FormConnector : MarshalByRefObject, Contracts.IFormConnector
    {
        [Log]
        public void ShowNewActivityForm(OLFolderConfig folder)
        {
            // No null check is made here, so the folder goes straight through to the callee.
            this.ProcessOutlookFolder(folder);
        }

        [Log]
        public void ShowNewContactForm(object contactItem)
        {
            this.ShowContactItemForm(contactItem);
        }

        [Log]
        public void ShowUserConfig()
        {
            this.ShowUserConfigDialog();
        }

        [Log]
        public void ShowWV()
        {
            this.ShowTasksWvView();
        }
    }
}
