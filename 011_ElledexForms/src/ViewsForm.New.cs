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
            // The previews load once the focus rests: the throttle's last action, on the form's thread.
            throttlePreview = new Elledex.Core.Throttle<System.Action>(600);
            throttlePreview.Result += action => { if (!IsDisposed) Elledex.Core.SynchronizationContextExtension.RunInUIThread(this, action); };
            dispColl.Add(throttlePreview);
            InitializeComponent();
            Text = viewType == ViewType.Contacts ? "Kontakte" : viewType == ViewType.ContactsAddressBook ? "Adressbuch"
                : viewType == ViewType.ContactsFindContact ? "Kontakt suchen" : viewType == ViewType.ContactsMailMerge ? "Serienbrief-Kontakte"
                : viewType == ViewType.DeletedContacts ? "Gelöschte Kontakte" : viewType == ViewType.TasksWV ? "Wiedervorlage"
                : viewType == ViewType.ShowOnlyMails ? "E-Mails" : viewType == ViewType.Appointments ? "Termine" : "Vorgänge";
            // The main grid lists the index's items of the view's kind: the contacts for a contact view,
            // else the activities (the instant source; the server source takes the advanced search).
            XpCollectionContacts.Session = UnitOfWork1;
            XpCollectionContacts.ObjectType = typeof(Elledex.Core.Items.XPOContact);
            XpServerCollectionSourceTasks.Session = UnitOfWork1;
            XpInstantFeedbackSourceTask.ObjectType = XpServerCollectionSourceTasks.ObjectType = typeof(Elledex.Core.Items.XPOActivity);
            GridControlMain.DataSource = viewType.ToString().Contains("Contact") ? XpCollectionContacts : XpInstantFeedbackSourceTask;
            // The saved window, panels and grids, then the views of the nav bar (the last one is set when shown).
            LoadSettings();
            LadeAnsichten();
            LadeNavBar();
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
