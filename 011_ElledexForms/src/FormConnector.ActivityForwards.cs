using Elledex.Contracts;
using Elledex.Core;
using Elledex.Enums;
using PostSharp.Patterns.Diagnostics;
using System;

namespace Elledex.Forms
{
    /// <summary>
    /// Represents the form connector.
    /// </summary>
    public sealed partial class FormConnector : MarshalByRefObject, IFormConnector
    {
        /// <summary>
        /// Displays the activities form.
        /// </summary>
        [Log]
        public void ShowActivitiesForm() => ShowTasksView();

        /// <summary>
        /// Displays the activity form.
        /// </summary>
        /// <param name="entryID">The entry ID.</param>
        /// <param name="item">The item.</param>
        [Log]
        public void ShowActivityForm(string entryID, object item) => ShowActivityForEntry(entryID, item);

        /// <summary>
        /// Displays the activity from oi task identifier.
        /// </summary>
        /// <param name="oiTaskID">The oi task identifier.</param>
        [Log]
        public void ShowActivityFromOITaskID(string oiTaskID) => ShowActivityForTask(oiTaskID);

        /// <summary>
        /// Shows the address book.
        /// </summary>
        [Log]
        public void ShowAddressBook() => CreateEmailFromAddressBook();
    }
}
