/*
 * Converts Outlook and Redemption contact data into XPOContact objects.
 * ConvertToXPOContactFromOutlook first tries to read the contact as an address entry through
 * AsXPOContact, then as a stored message. If neither is found, it writes the contact into a
 * throwaway item in the default Contacts folder, converts that item, and hard-deletes it.
 * Redemption objects are released in finally blocks, and any error is shown and yields null.
 */
using System;
using Elledex.Core.Items;
using Elledex.Core.OutlookHelper;
using PGK.Extensions;
using Redemption;

namespace Elledex.Core;

public static partial class RDOExtension
{
		public static ContactItem GetContactItem(this RDOContactItem obj)
		{
				return OutlookController.GetContactItemFromOlContact(obj, false);
		}

		/// <summary>
		/// Fills the passed contact, or a new one when it is null, and returns it; FileAs gets the
		/// same value as FullName.
		/// </summary>
		public static XPOContact? AsXPOContact(this RDOAddressEntry adrEntry, XPOContact? contact = null)
		{
				if (contact.IsNull())
				{
						contact = new XPOContact();
				}

				RDOAddressEntry adr = adrEntry;
				contact.EntryID = adr.EntryID;
				contact.BusinessTelephoneNumber = adr.BusinessTelephoneNumber;
				contact.Email1Address = adr.SMTPAddress;
				contact.FullName = adr.Name;
				contact.FirstName = adr.FirstName;
				contact.LastName = adr.LastName;
				contact.Department = adr.Department;
				contact.CompanyName = adr.CompanyName;
				contact.MobileTelephoneNumber = adr.MobileTelephoneNumber;
				contact.FileAs = adr.Name;
				adr = null;
				return contact;
		}

		public static XPOContact? ConvertToXPOContactFromOutlook(this ContactItem? contact)
		{
				RDOMail? rdoContact = default;
				RDOSession? session = default;
				RDOAddressEntry? entry = default;
				try
				{
						if (contact.IsNull())
						{
								return null;
						}

						contact.BeginEdit();
						session = CreateRDOSession(true);
						try
						{
								try
								{
										if (contact.EntryID.IsNotEmpty())
										{
												entry = session.GetAddressEntryFromID(contact.EntryID);
												// The fields are copied before the finally block
												// releases entry; if the lookup throws, the outer
												// catch tries the message lookup instead.
												return AsXPOContact(entry, null);
										}
								}
								catch (Exception)
								{
										throw;
								}
								finally
								{
										OutlookExtension.ReleaseCom(ref entry);
								}
						}
						catch (Exception)
						{
								try
								{
										rdoContact = session.GetMessageFromID(contact.EntryID);
								}
								catch (Exception)
								{
								}
						}

						// True when no stored message was found, including when EntryID is empty,
						// so the contact is rebuilt through a temporary item.
						bool isContactUpdated = rdoContact.IsNull();
						if (isContactUpdated)
						{
								rdoContact = session.GetDefaultFolder(rdoDefaultFolders.olFolderContacts).Items.Add();
								rdoContact.Save();
								contact.EntryID = rdoContact.EntryID;
								SaveElledexItem(session, contact, true);
								// This reloads the message so the conversion reads the fields
								// SaveElledexItem just wrote.
								rdoContact = session.GetMessageFromID(contact.EntryID);
						}

						var retVal = rdoContact.ConvertRdoItemToXPObject<XPOContact>(new XPOContact());
						if (isContactUpdated)
						{
								// The temporary item is deleted, so its EntryID is blanked in the
								// result; contact.EntryID still holds it.
								retVal.EntryID = string.Empty;
								rdoContact.Delete(rdoDeleteFlags.dfHardDelete);
						}

						return retVal;
				}
				catch (Exception ex)
				{
						ex.Show(string.Empty);
				}
				finally
				{
						OutlookExtension.ReleaseCom(ref rdoContact);
						OutlookExtension.ReleaseCom(ref session);
				}

				return null;
		}
	}
