using System.Collections.Generic;

namespace Elledex.Contracts
{
    /// <summary>
    /// The running Elledex program (008) as the Outlook add-in (012) reaches it over IPC, or its
    /// command-line stand-in. 012 names it IElledexApplication as well as IApplication: both names are
    /// one interface.
    /// </summary>
    public interface IElledexApplication
    {
        IFormConnector Forms { get; }
        IOutlookConnector Outlook { get; }
        ICollection<string> CommandLineArgs { get; }
        void ShutDown();
        void Show();
        void InitializeConfig();
        void CheckCommandLineArgs();
    }

    /// <inheritdoc cref="IElledexApplication"/>
    public interface IApplication : IElledexApplication
    {
    }

    /// <summary>The screens of 011 that the program and the add-in open.</summary>
    public interface IFormConnector
    {
        void AddMailsToActivity(ICollection<string> emailEntryIDs, bool createNewActivity, bool showActivity = true);
        void AddEntryToActivity(object entry, bool createNewActivity, bool showActivity = true, object tmpcontact = null, string oiTaskID = null, bool fileMove = false, string firmaAP = null);
        void CreateHourReport(string entryid);
        void CreateSupportMail();
        void SetAppointmentToActivity(string entryID, string companyName);
        void SetJournalToActivity(string entryID, string companyName);
        void SetElledexItemPropertyValue(string elledexID, string name, object value, string exitCodeFile);
        void SendAppointmentStatusMail(string oiTaskId, string entryIDAppointment);
        void ShowActivitiesForm();
        void ShowActivityForm(string entryID, object item = null);
        void ShowActivityFromOITaskID(string oiTaskID);
        void ShowAddressBook();
        void ShowAppointmentsForm();
        void ShowConfig();
        void ShowContactForm(string entryID, object item = null);
        void ShowContactFromOIContactID(string oiContactID);
        void ShowContactsForm();
        void ShowImportForm(string folderPath);
        void ShowInfo();
        void ShowMDB();
        void ShowNewActivityForm();
        void ShowNewContactForm(object contactItem = null);
        void ShowUserConfig();
        void ShowWV();
        void StartPcvisit();
    }

    /// <summary>The Outlook side of the program: status mails, templates, indexing and import.</summary>
    public interface IOutlookConnector
    {
        bool IsOlItemShowActivated { get; set; }
        void SendAllStatusMails();
        void SetMailTempleteProperties();
        void StartIndexer(bool checkDeletedItems);
        void StartAutoImportAsync(string entryIDCollection);
        void AddItemToRefresh(string entryID, int olItemType);
        void DeleteItem(string entryID);
    }
}
