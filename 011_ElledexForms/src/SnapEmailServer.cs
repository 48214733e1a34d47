using PGK.Extensions;
using DevExpress.Data.Filtering;
using DevExpress.Snap;
using DevExpress.Snap.Core.API;
using DevExpress.Snap.Core.Options;
using DevExpress.Xpo;
using DevExpress.XtraRichEdit;
using Elledex.Core;
using Elledex.Core.Items;
using Redemption;
using System;
using System.Collections;
using System.IO;
using System.Linq;
using System.Reactive.Subjects;
using System.Runtime.CompilerServices;
using System.Threading;
using static Elledex.Core.Common;

namespace Elledex.Forms
{
    public partial class SnapEmailServer : IDisposable
    {
        /// <summary>
        /// Represents the SnapDocumentServer used to create a mail merge output document.
        /// </summary>
        private SnapDocumentServer server
        {
            get => _server;
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                // Detaching the handler from the outgoing server before the swap keeps a replaced
                // or disposed server from still calling back into this instance. The setter locks
                // on this instance.
                if (_server != null)
                {
                    _server.SnapMailMergeRecordFinished -= server_SnapMailMergeRecordFinished;
                }
                _server = value;
                if (_server != null)
                {
                    _server.SnapMailMergeRecordFinished += server_SnapMailMergeRecordFinished;
                }
            }
        }
        private SnapDocumentServer _server;

        private MailMergeSendOptions mailMergeSendOptions;
        private XPCollection<Elledex.Core.Items.XPOContact> dataSource;
        public SnapEmailServer()
        {
            try
            {
                // Create a SnapDocumentServer instance that will be used to perform mail merge through the SnapDocumentServer API.
                server = new SnapDocumentServer();
                _logger = new Subject<string>();
                _itemProcessed = new Subject<string>();
            }
            catch (Exception ex)
            {
                throw;
            }
        }
        public void Dispose()
        {
            try
            {
                // Assigning null through the property also unsubscribes the merge handler.
                if (server is not null)
                {
                    server.Dispose();
                    server = null;
                }

                if (dataSource is not null)
                {
                    dataSource.Dispose();
                    dataSource = null;
                }

                if (_logger is not null)
                {
                    _logger.Dispose();
                }
                if (_itemProcessed is not null)
                {
                    _itemProcessed.Dispose();
                }
            }
            catch (Exception ex)
            {
                throw;
            }
        }
        /// <summary>
        /// Mailmerge a document.
        /// </summary>
        public void MailMerge(MailMergeSendOptions options, CancellationToken ct = default)
        {
            mailMergeSendOptions = options;
            // Cleared at the start so a second run on the same options does not report contacts
            // sent by an earlier run.
            mailMergeSendOptions.SentContactIDs.Clear();
            cancel = ct;
            server.LoadDocument(options.TemplateFileName);
            try
            {
                // This example demonstrates using SnapMailMerge without a special mail merge property defined in the loaded document.
                // To achieve this, dataDispatcherOptions.FilterString = String.Empty; is called in the code below.
                // If the loaded document contains the mail merge property, leave the MailMergeSource property unchanged (i.e., 
                // filter outgoing objects using the default "MailMergeSource = 'Server'" expression").
                ((IDataDispatcherOptions)server.Options.SnapMailMergeVisualOptions).FilterString = string.Empty;
                // Create the Outlook entities required for message sending.
                InitMailSystem();
                using (UnitOfWork uow = UnitOfWorkExtensions.CreateUnitOfWork())
                {
                    // Create a data source for mail merge.
                    dataSource = new XPCollection<XPOContact>(uow);
                    // With loading disabled the collection holds only the contacts added below
                    // instead of querying every XPOContact from the store.
                    dataSource.LoadingEnabled = false;
                    // Returning here still runs the finally block, so the Outlook session is
                    // released on cancellation.
                    if (cancel?.IsCancellationRequested == true)
                        return;

                    _logger.OnNext("Datenquelle wird geladen...\r\n");
                    dataSource.AddRange(uow.GetObjectsByKey(uow.GetClassInfo<XPOContact>(), (ICollection)options.ContactOids, false).Cast<object>().Select(item => (XPOContact)item).Select(item => (XPOContact)item));
                    // Contacts without Email1Address drop out here, so the merge produces no
                    // record for them and Count below counts only contacts that have an address.
                    dataSource.Filter = CriteriaOperator.Parse("Not IsNullOrEmpty([Email1Address])"); // Allows you to send messages to only those contacts who have an email address.
                    if (cancel?.IsCancellationRequested == true)
                        return;

                    // Remove the data sources named "Kontakte"
                    // unless they are the only data sources in the template.
                    if (server.Document.DataSources.Any(x => x.DataSourceName != "Kontakte"))
                        server.Document.DataSources.RemoveWhere(x => x.DataSourceName == "Kontakte");

                    // Assign the contacts to the first remaining data source
                    server.Document.DataSources.First().DataSource = dataSource;

                    // Name the data source "Kontakte"
                    server.Document.DataSources.First().DataSourceName = "Kontakte";
                    // An empty source is only logged. The merge still runs and simply yields no
                    // records.
                    if (dataSource.Count < 1)
                    {
                        _logger.OnNext("Keine Kontakte mit Emailadressen vorhanden !\r\n");
                    }

                    // Create a blank MemoryStream that is required by the server.SnapMailMerge method.
                    using (var ms = new MemoryStream())
                    {
                        // Perform the mail merge.
                        server.SnapMailMerge(ms, DocumentFormat.OpenXml);
                    }
                }
            }
            finally
            {
                // Release the resources used to communicate with Outlook.
                OutlookExtension.ReleaseCom(ref account);
                OutlookExtension.ReleaseCom(ref session);
            }
        }
        /// <summary>
        /// Merges the template with the listed contacts into one document, a letter for each (also without an
        /// e-mail address), saved as fileName: the merge of MailMerge without the mails.
        /// </summary>
        public void MailMergeDocument(MailMergeSendOptions options, string fileName, CancellationToken ct = default)
        {
            // Its records become no mails: the merge only stops when cancelled.
            server.SnapMailMergeRecordFinished -= server_SnapMailMergeRecordFinished;
            server.SnapMailMergeRecordFinished += (s, e) => e.Cancel = ct.IsCancellationRequested;
            server.LoadDocument(options.TemplateFileName);
            using (UnitOfWork uow = UnitOfWorkExtensions.CreateUnitOfWork())
            {
                _logger.OnNext("Datenquelle wird geladen...\r\n");
                dataSource = new XPCollection<XPOContact>(uow) { LoadingEnabled = false };
                dataSource.AddRange(uow.GetObjectsByKey(uow.GetClassInfo<XPOContact>(), (ICollection)options.ContactOids, false).Cast<XPOContact>());
                if (server.Document.DataSources.Any(x => x.DataSourceName != "Kontakte"))
                    server.Document.DataSources.RemoveWhere(x => x.DataSourceName == "Kontakte");
                server.Document.DataSources.First().DataSource = dataSource;
                server.Document.DataSources.First().DataSourceName = "Kontakte";
                using (var file = File.Create(fileName))
                    server.SnapMailMerge(file, DocumentFormat.OpenXml);
            }
        }

        /// <summary>
        /// Sets the configured category on the selected contacts.
        /// </summary>
        public void SetCategories(MailMergeSendOptions options, CancellationToken ct)
        {
            mailMergeSendOptions = options;
            cancel = ct;
            try
            {
                _logger.OnNext("Kategorien werden gesetzt...\r\n");

                // Category tagging needs only the session, not an account or a sent-items folder.
                session = RDOExtension.CreateRDOSession(true);

                using (UnitOfWork uow = UnitOfWorkExtensions.CreateUnitOfWork())
                {
                    // Create a data source for mail merge.
                    dataSource = new XPCollection<XPOContact>(uow);
                    dataSource.LoadingEnabled = false;
                    if (cancel?.IsCancellationRequested == true)
                        return;

                    _logger.OnNext("Datenquelle wird geladen...\r\n");
                    dataSource.AddRange(uow.GetObjectsByKey(uow.GetClassInfo<XPOContact>(), (ICollection)options.ContactOids, false).Cast<object>().Select(item => (XPOContact)item).Select(item => (XPOContact)item));
                    if (cancel?.IsCancellationRequested == true)
                        return;

                    IRDOFolder2 folderRDO = null;
                    try
                    {
                        // The first contact's folder supplies the initial store guess. If the list
                        // is empty or the lookup fails, lastStoreID keeps its previous value and
                        // each contact falls back to searching the known stores.
                        var itemXPO = dataSource.FirstOrDefault();
                        folderRDO = session.GetFolderFromIDEx(itemXPO.Folder.EntryID);
                        lastStoreID = folderRDO.StoreID;
                    }
                    catch (Exception ex)
                    {
                    }
                    finally
                    {
                        OutlookExtension.ReleaseCom(ref folderRDO);
                    }

                    // Each contact is handled on its own. One failing contact is logged and does
                    // not stop the rest.
                    dataSource.ForEach(c => SetCategoryToContact(c));
                }
            }
            finally
            {
                // Release the resources used to communicate with Outlook.
                OutlookExtension.ReleaseCom(ref session);
            }
        }

        public IObservable<string> Logger => _logger;
        private readonly Subject<string> _logger;
        public IObservable<string> ItemProcessed => _itemProcessed;
        private readonly Subject<string> _itemProcessed;

        RDOSession session;
        RDOAccount account;
        RDOFolder saveSentMessageFolder;
        /// <summary>
        /// Null until MailMerge or SetCategories runs. The "== true" checks then treat a missing
        /// token as not cancelled.
        /// </summary>
        CancellationToken? cancel = null;
        string lastStoreID;

        /// <summary>
        /// Gathers information about the current MS Outlook account and creates the objects necessary for creating and sending messages to contacts.
        /// </summary>
        void InitMailSystem()
        {
            session = RDOExtension.CreateRDOSession(true);

            var accounts = session.Accounts;

            // The account is looked up only when a name is configured; otherwise this method
            // leaves it unassigned.
            if (mailMergeSendOptions.AccountName.IsNotEmptyOrWhiteSpace())
            {
                account = accounts[mailMergeSendOptions.AccountName];
            }

            // Initialize the RDOFolder object to store sent messages if required by UI settings.
            var saveSendMessageOption = mailMergeSendOptions.SaveSentMessageFolderOption;
            // Options other than the three handled leave saveSentMessageFolder unchanged.
            switch (saveSendMessageOption)
            {
                case SaveSentMessageFolderOption.SaveToDeletetdItems:
                    saveSentMessageFolder = session.GetDefaultFolder(rdoDefaultFolders.olFolderDeletedItems);
                    break;
                case SaveSentMessageFolderOption.SaveToSentMail:
                    saveSentMessageFolder = session.GetDefaultFolder(rdoDefaultFolders.olFolderSentMail);
                    break;
                case SaveSentMessageFolderOption.Delete:
                    saveSentMessageFolder = null;
                    break;
            }

            // Only the accounts collection is released here. The selected account stays alive
            // until MailMerge's finally block.
            OutlookExtension.ReleaseCom(ref accounts);
        }

        /// <summary>
        /// Represents the event handler for the SnapMailMerge event to create and send a mail message.
        /// </summary>
        void server_SnapMailMergeRecordFinished(object sender, SnapMailMergeRecordFinishedEventArgs e)
        {
            try
            {
                // Setting e.Cancel stops the merge from producing the remaining records. Records
                // already finished have already been passed to CreateMail.
                if (cancel?.IsCancellationRequested == true)
                {
                    e.Cancel = true;
                    _logger.OnNext("Vorgang abgebrochen...\r\n");
                    return;
                }
                CreateMail(e.RecordDocument, e.RecordIndex);
            }
            catch (Exception ex)
            {
                throw;
            }
        }
        /// <summary>
        /// Sends the merged letter of one record as a mail to its contact, or in test mode to the
        /// test address: subject and attachments from the options, the letter as body; the sent
        /// mail stays in the folder the options name, or is deleted.
        /// </summary>
        private void CreateMail(DevExpress.XtraRichEdit.API.Native.Document recordDocument, int recordIndex)
        {
            var contact = dataSource[recordIndex];
            var address = mailMergeSendOptions.TestModus ? mailMergeSendOptions.TestEmailAddress : contact.Email1Address;
            RDOMail mail = session.GetDefaultFolder(rdoDefaultFolders.olFolderOutbox).Items.Add();
            mail.Subject = mailMergeSendOptions.Subject;
            mail.Body = recordDocument.Text;
            mail.Recipients.Add(address);
            foreach (var attachment in mailMergeSendOptions.Attachments)
                mail.Attachments.Add(attachment.FullName);
            mail.Send();
            if (saveSentMessageFolder == null && mailMergeSendOptions.SaveSentMessageFolderOption == SaveSentMessageFolderOption.Delete)
                mail.Delete();
            else if (saveSentMessageFolder != null)
                mail.Move(saveSentMessageFolder);
            if (!mailMergeSendOptions.TestModus)
                mailMergeSendOptions.SentContactIDs.Add(contact.ContactID);
            _logger.OnNext($"{contact.FullName}: {address}\r\n");
            _itemProcessed.OnNext(string.Format("{0} {1}", contact.CompanyName, contact.FullName).Trim());
        }

        private void SetCategoryToContact(XPOContact itemXPO)
        {
            try
            {
                this._itemProcessed.OnNext(string.Format("{0} {1}", itemXPO.CompanyName, itemXPO.FullName).Trim());
                RDOMail itemRDO = null;
                try
                {
                    // Trying the last store that worked first means contacts from the same store
                    // usually resolve in one call. The fallback then remembers whichever store
                    // succeeds.
                    itemRDO = session.GetMessageFromID(itemXPO.EntryID, lastStoreID);
                }
                catch (Exception ex)
                {
                    foreach (var storeID in OutlookFolderInitializer.StoreIDs)
                    {
                        try
                        {
                            itemRDO = session.GetMessageFromID(itemXPO.EntryID, storeID);
                            lastStoreID = storeID;
                            break;
                        }
                        catch
                        {
                        }
                    }
                }

                // If no store yields the contact, itemRDO is null, and the resulting error is
                // logged by the outer catch for this contact only.
                if (itemRDO.Categories.IsEmptyOrWhiteSpace())
                {
                    itemRDO.Categories = itemRDO.Categories + mailMergeSendOptions.ContactCategory;
                }
                else
                {
                    // Categories are a semicolon list and matching is exact. For example, adding
                    // "C" to "A;B" gives "A;B;C", while "A; C" is not treated as already
                    // containing "C".
                    if (!itemRDO.Categories.Split(";").Contains(mailMergeSendOptions.ContactCategory))
                    {
                        itemRDO.Categories = itemRDO.Categories + $";{mailMergeSendOptions.ContactCategory}";
                    }
                }

                // Eintrag mit AdrHistorie ermöglichen
                try
                {
                    // The new entry is prepended, so the history reads newest first. It has the
                    // form "dd.MM.yyyy HH:mm: user", then an indented line naming the category.
                    var adrHistorie = "";
                    adrHistorie = Convert.ToString(itemRDO.GetFieldValue("AdrHistorie"));
                    itemRDO.SetFieldValue("AdrHistorie", DateTime.Now.ToString("dd.MM.yyyy HH:mm") +
                        $": {Benutzer}{"\r\n"}   Kategorie gesetzt: {mailMergeSendOptions.ContactCategory}{"\r\n"}"
                        + adrHistorie);
                }
                catch (Exception ex)
                {
                    ex.Save();
                }

                // Change stamps are set before Save so they are written with the same save as the
                // category.
                itemRDO.SetOIChangedProperties(Benutzer);

                itemRDO.Save();

                _logger.OnNext($"Kategorie gesetzt: {mailMergeSendOptions.ContactCategory} ({((dynamic)itemRDO).CompanyName}, {((dynamic)itemRDO).FullName}){"\r\n"}");
            }
            catch (Exception ex)
            {
                _logger.OnNext($"Fehler bei Kategorie setzen: {ex.Message}{"\r\n"}");
                ex.Save();
            }
        }
    }
}
