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
