/*
 * Builds contacts from mapped import values and starts automatic imports in the background.
 * CreateContact maps the values onto a new ContactItem and hands it to the duplicate check, which
 * may swap or drop it. It then returns the contact untouched, maps the values again onto a stored
 * contact, or finishes a new one, and saves through OutlookController. StartAutoImportAsync adds
 * comma-separated entry IDs to the shared static entryIDs queue. StartAutoImportInAllFolderInbox
 * runs StartAutoImport only when CheckAutoProfilesExsists finds automatic profiles.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading;
using System.Threading.Tasks;
using Elledex.Core.Items;
using Elledex.Core.OutlookHelper;
using Microsoft.VisualBasic.CompilerServices;

namespace Elledex.Core
{
	public partial class Importer : IDisposable
	{
		/// <summary>
		/// Returns null when mapping yields no contact, when the duplicate check clears Contact, or
		/// on any exception; exceptions other than thread aborts are shown through
		/// Common.ShowError.
		/// </summary>
		private ContactItem CreateContact(ElledexImportSettings.Profile profile, ICollection<ElledexImportSettings.Profile.Mapping> mailImportPropValues)
		{
			try
			{
				ContactItem contactItem = GetImportItem<ContactItem>(new ContactItem(), profile.ContactMappings, mailImportPropValues);
				bool flag = false;
				if (contactItem.IsNotNull())
				{
					contactItem.FolderPath = profile.ContactFolderPath;
					ElledexImportSettings.Profile.Mapping mapping = mailImportPropValues.FirstOrDefault((ElledexImportSettings.Profile.Mapping q) => q.ItemProperty == "MailBody");
					string mailBody = null;
					if (mapping.IsNotNull())
					{
						mailBody = Conversions.ToString(mapping.StandardValue);
					}
					Importer.DuplicateCheckerItem duplicateCheckerItem = new Importer.DuplicateCheckerItem
					{
						AskRefresh = profile.AskRefreshContact,
						Contact = contactItem,
						MailBody = mailBody
					};
					// The handler may replace Contact with a stored contact or set it to null, so
					// the contact is read back from the checker item.
					OnCheckDuplicate(duplicateCheckerItem);
					contactItem = duplicateCheckerItem.Contact;
				}
				ContactItem result;
				if (contactItem.IsNull())
				{
					result = null;
				}
				else if (contactItem.DoNotRefreshFromImport)
				{
					result = contactItem;
				}
				else
				{
					// A non-empty EntryID marks a stored contact: its pending changes are accepted
					// and an edit begun before the import values are mapped onto it again. An
					// empty EntryID sets flag to mark a new contact.
					if (contactItem.EntryID.IsNotEmpty())
					{
						contactItem.AcceptChanges();
						contactItem.BeginEdit();
						contactItem = GetImportItem<ContactItem>(contactItem, profile.ContactMappings, mailImportPropValues);
					}
					else
					{
						flag = true;
					}
					dsUserProperties.UserPropertyDataTable userPropertyDataTable = contactItem.UserProperties;
					SetUserProperties(ref userPropertyDataTable, mailImportPropValues);
					contactItem.UserProperties = userPropertyDataTable;
					if (contactItem.SelectedMailingAddress == ContactItem.MailingAddressSelection.None)
					{
						contactItem.SelectedMailingAddress = ContactItem.MailingAddressSelection.Business;
					}
					// Only new contacts get FileAs and composed addresses; refreshed stored
					// contacts keep theirs.
					if (flag)
					{
						contactItem.FileAs = contactItem.GetCompanyAndLastFirstName();
						contactItem.BusinessAddress.SetAddress();
						contactItem.HomeAddress.SetAddress();
						contactItem.OtherAddress.SetAddress();
					}
					OutlookController.SaveContactItem(contactItem, false, this.session);
					result = contactItem;
				}
				return result;
			}
			catch (ThreadAbortException ex)
			{
				ProjectData.SetProjectError(ex);
				ProjectData.ClearProjectError();
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				Common.ShowError(ex, true, "");
				ProjectData.ClearProjectError();
			}
			return null;
		}

		public static void StartAutoImportAsync(string eids)
		{
			try
			{
				if (!eids.IsEmptyOrWhiteSpace())
				{
					// Checked before enqueueing, so a background import starts only when the queue
					// was empty; otherwise the IDs just join the queue.
					bool wasEmpty = !Importer.entryIDs.Any<string>();
					// Empty entries are dropped, so "a,,b" enqueues only "a" and "b".
					eids.Split(",".ToCharArray(), StringSplitOptions.RemoveEmptyEntries).ForEach(delegate(string q)
					{
						Importer.entryIDs.Enqueue(q);
					});
					if (wasEmpty)
					{
						Task.Run(delegate()
						{
							new Importer().StartImport(null);
						}).IgnoreExceptions();
					}
				}
			}
			catch (ThreadAbortException ex)
			{
				ProjectData.SetProjectError(ex);
				ProjectData.ClearProjectError();
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				ProjectData.ClearProjectError();
			}
		}

		public static bool CheckAutoProfilesExsists()
		{
			bool result;
			try
			{
				if (Importer.CheckImportFileExists())
				{
					// The answer is cached in IsAutoProfilesExsists; if loading throws, false is
					// returned and the cached value is left as it was.
					Importer.IsAutoProfilesExsists = new bool?(ElledexImportSettings.Load(Importer.GetLocalImportFilePath()).GetRunAutomaticProfiles(Common.Benutzer).Any<ElledexImportSettings.Profile>());
				}
				else
				{
					Importer.IsAutoProfilesExsists = new bool?(false);
				}
				result = Importer.IsAutoProfilesExsists.Value;
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				result = false;
				ProjectData.ClearProjectError();
			}
			return result;
		}

		public static void StartAutoImportInAllFolderInbox(Action<Importer.DuplicateCheckerItem> duplicateCheckerAction)
		{
			try
			{
				// Nothing starts when no automatic profiles exist for Common.Benutzer or the check
				// fails.
				if (Importer.CheckAutoProfilesExsists())
				{
					Task.Run(delegate()
					{
						new Importer().StartAutoImport(duplicateCheckerAction);
					}).IgnoreExceptions();
				}
			}
			catch (ThreadAbortException ex)
			{
				ProjectData.SetProjectError(ex);
				ProjectData.ClearProjectError();
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				ProjectData.ClearProjectError();
			}
		}
	}
}
