using System.Collections.Generic;
using System.Reactive.Disposables;

namespace Elledex.Forms
{
    public partial class ViewsForm
    {
        /// <summary>The lists the form shows: contacts, tasks, WV tasks, mails and appointments.</summary>
        public enum ViewType
        {
            Contacts,
            ContactsAddressBook,
            ContactsFindContact,
            ContactsMailMerge,
            DeletedContacts,
            Tasks,
            TasksWV,
            TasksEMail,
            ShowOnlyMails,
            Appointments
        }

        public ViewsForm(ViewType viewType, bool dialog = false)
        {
            dispColl = new CompositeDisposable();
            entryIDsToChange = new List<string>();
            FormViewType = viewType;
            flagDialog = dialog;
            InitializeComponent();
            // The preview follows the selection after a pause, on the form's thread (as in the appointment views form).
            throttlePreview = new Elledex.Core.Throttle<System.Action>(600);
            throttlePreview.Result += action => Elledex.Core.SynchronizationContextExtension.RunInUIThread(this, action);
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing)
            {
                components?.Dispose();
                dispColl.Dispose();
            }
            base.Dispose(disposing);
        }
    }
}
