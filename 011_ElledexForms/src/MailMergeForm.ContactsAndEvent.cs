namespace Elledex.Forms
{
    using System;
    using System.Collections.Generic;
    using System.Linq;
    using System.Reactive.Linq;
    using DevExpress.XtraBars;
    using DevExpress.XtraBars.Ribbon;
    using DevExpress.XtraEditors;
    using DevExpress.XtraLayout;
    using Elledex.Core;
    using Elledex.Core.Items;

    using PGK.Extensions;

    public partial class MailMergeForm
    {
        private DevExpress.Xpo.UnitOfWork eventUnitOfWork;
        private Event eventItem;
        private bool isInvites;

        private void InitSaveSentMessageFolderOptionComboboxEdit()
        {
            // Bind Logical value/text pairs with data source
            SaveSentMessageFolderOptionImageComboBoxEdit.Properties.Items.Clear();
            SaveSentMessageFolderOptionImageComboBoxEdit.Properties.Items.AddEnum<SaveSentMessageFolderOption>(
                (saveSentMessageFolderOption) =>
                {
                    switch (saveSentMessageFolderOption)
                    {
                        case SaveSentMessageFolderOption.SaveToSentMail:
                            return WelcomeItems.MailMergeAddToSentItems.GetTranslation();

                        case SaveSentMessageFolderOption.SaveToDeletetdItems:
                            return WelcomeItems.MailMergeAddToTrash.GetTranslation();

                        case SaveSentMessageFolderOption.SaveToEvent:
                            return WelcomeItems.MailMergeAddToEvent.GetTranslation();
                    }

                    // Any enum member without a translation shows its enum name.
                    return saveSentMessageFolderOption.ToString();
                });

            // Sets the default choice after the items are filled, so the value matches an existing
            // entry.
            SaveSentMessageFolderOptionImageComboBoxEdit.EditValue = SaveSentMessageFolderOption.SaveToDeletetdItems;
        }

        /// <summary>
        /// Lädt die Kontakte anhand einer Reihe von Objekt-IDs und fügt sie der Sammlung von Kontakten hinzu.
        /// </summary>
        /// <details>
        /// - Konvertiert die Objekt-IDs in ein Array von ganzen Zahlen.
        /// - Verwendet die Methode `GetObjectsByKey` der `UnitOfWork`, um die Kontakte anhand ihrer IDs zu laden.
        /// - Fügt die geladenen Kontakte der XpCollection hinzu.
        /// </details>
        /// <param name="contactOids">
        /// Eine IEnumerable-Sammlung von Objekt-IDs, die die zu ladenden Kontakte repräsentieren.
        /// </param>
        public void LoadContacts(IEnumerable<int> contactOids)
        {
            // Fetches all keys in one call and adds the results in bulk; the array is built once
            // from the sequence.
            this.XpCollectionContacts.AddRange(this.UnitOfWork1.GetObjectsByKey(
                this.UnitOfWork1.GetClassInfo<XPOContact>(),
                contactOids.ToArray(),
                false));
        }

        /// <summary>
        /// Lädt die Kontakte anhand der angegebenen IDs.
        /// </summary>
        /// <details>
        /// - Iteriert über die übergebenen IDs.
        /// - Lädt die Kontakte anhand der IDs und fügt sie der XpCollection hinzu.
        /// </details>
        /// <param name="oiContactIDs">
        /// Enthält die IDs der zu ladenden Kontakte.
        /// </param>
        public void LoadContacts(IEnumerable<string> oiContactIDs)
        {
            oiContactIDs.ForEach(
                (oiContactId) =>
                    {
                        // Looks up each contact by its contact number, one at a time, and adds the
                        // result as returned.
                        var xpoContact = UnitOfWork1.GetContactByContactID(oiContactId);

                        XpCollectionContacts.Add(xpoContact);
                    });
        }

        /// <summary>
        /// Loads the event into its own unit of work and remembers whether invites are merged.
        /// </summary>
        public void SetEventItem(Event ev, bool invites)
        {
            try
            {
                this.isInvites = invites;

                // The event unit of work is created once and reused on later calls; registering it
                // in dispColl ties its disposal to the form.
                if (this.eventUnitOfWork.IsNull())
                {
                    this.eventUnitOfWork = EventDataStore.CreateUnitOfWork();
                    this.dispColl.Add(this.eventUnitOfWork);
                }

                // Loads the event again through eventUnitOfWork, so the stored eventItem belongs
                // to that session and not to the caller's. If the key is not found, eventItem
                // becomes null.
                this.eventItem = this.eventUnitOfWork.GetObjectByKey<Event>(ev.Oid);
            }
            catch (Exception ex)
            {
                // Any failure is shown to the user instead of being thrown, so callers cannot tell
                // whether eventItem was set.
                ex.Show("");
            }
        }

        private void SetEventMailMergeButtons()
        {
            // Uses non-short-circuit '&', so isInvites is evaluated even when eventItem is null;
            // when either check fails, button visibility is left as it was.
            if (eventItem.IsNotNull() & isInvites)
            {
                // A MailMergeLetter flag without a value is treated as false.
                BarButtonItemStartMailMerge.SetVisibility(eventItem.MailMergeLetter.GetValueOrDefault());
                BarButtonItemStartMailMergeDocument.SetVisibility(eventItem.MailMergeLetter.GetValueOrDefault());
                // Lettershop and LettershopCard are combined with a lifted OR, so the export
                // button shows when either is true; a null combined result is treated as false.
                BarButtonItemExportList.SetVisibility((eventItem.MailMergeLettershop | eventItem.MailMergeLettershopCard).GetValueOrDefault());
            }
        }
    }
}
