/*
 * Adds the mail item's attachments to the Outlook message, sets its categories from the activity's
 * first index, and picks the sending account. SetAttachments downloads URLs and missing Graph
 * files, converts to PDF, or turns SharePoint files into per-user share links whose text it
 * returns instead of attaching the file. SetAccount looks up a sender address in the master-data
 * index lists and binds the matching Outlook account. All three methods work on the shared olMail,
 * activity and mailWorkerItem fields.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Text.RegularExpressions;
using static Elledex.Core.APIOI;
using Outlook = Microsoft.Office.Interop.Outlook;
namespace Elledex.Core
{
	public partial class MailSender
	{
		private string SetAttachments(IEnumerable<PermissionSharepoint> sharepointpermissions = null)
		{
			string linkText = default(string);
			// A null attachment list becomes an empty sequence, so the method then returns "".
			IEnumerable<ValueTuple<string, Elledex.Core.Items.ActivityEntry.AttachmentType>> enumerable = mailWorkerItem.Attachments?.IgnoreNulls() ?? Enumerable.Empty<ValueTuple<string, Elledex.Core.Items.ActivityEntry.AttachmentType>>();
			foreach (ValueTuple<string, Elledex.Core.Items.ActivityEntry.AttachmentType> attachment in enumerable)
			{
				ValueTuple<string, Elledex.Core.Items.ActivityEntry.AttachmentType> entry = attachment;
				// A web address that is not of SharePoint type is downloaded first; an empty
				// download result skips the entry without a message.
				if (entry.Item1.StartsWith("http") && entry.Item2 != Elledex.Core.Items.ActivityEntry.AttachmentType.Sharepoint)
				{
					entry.Item1 = DownloadFile(entry.Item1, false);
					if (entry.Item1.IsEmptyOrWhiteSpace())
					{
						continue;
					}
				}
				// An entry is handled only if it is a SharePoint URL, an existing local file, or a
				// missing Original/PDF file under MSGraph; anything else reaches the not-found
				// message at the end of the loop.
				if ((entry.Item1.StartsWith("http") && entry.Item2 == Elledex.Core.Items.ActivityEntry.AttachmentType.Sharepoint) || File.Exists(entry.Item1) || (ApiType == ApiKind.MSGraph && !File.Exists(entry.Item1) && entry.Item2.EqualsAny(Elledex.Core.Items.ActivityEntry.AttachmentType.Original, Elledex.Core.Items.ActivityEntry.AttachmentType.PDF)))
				{
					string pdfPath = "";
					// Under MSGraph the missing path is handed to DownloadFile as a key; if the
					// result still does not exist, the user is told and the entry is skipped.
					if (ApiType == ApiKind.MSGraph && !File.Exists(entry.Item1) && entry.Item2.EqualsAny(Elledex.Core.Items.ActivityEntry.AttachmentType.Original, Elledex.Core.Items.ActivityEntry.AttachmentType.PDF))
					{
						string key = entry.Item1;
						entry.Item1 = DownloadFile(entry.Item1, false);
						if (!File.Exists(entry.Item1))
						{
							ControlExtension.ShowMsgBox($"Die Datei '{key}' konnte nicht gefunden werden und wird nicht hinzugefügt.");
							continue;
						}
					}
					Elledex.Core.Items.ActivityEntry.AttachmentType attachmentType = entry.Item2;
					switch (attachmentType)
					{
					// A null path makes the blank check below skip the entry, so type None never
					// attaches anything.
					case Elledex.Core.Items.ActivityEntry.AttachmentType.None:
						entry.Item1 = null;
						break;
					case Elledex.Core.Items.ActivityEntry.AttachmentType.Original:
						break;
					case Elledex.Core.Items.ActivityEntry.AttachmentType.PDF:
						// If conversion fails the original file is attached instead; pdfPath stays
						// empty, so nothing is deleted below.
						pdfPath = Documents.ConvertFilesToPdf(entry.Item1, false, true);
						if (!pdfPath.IsEmpty())
						{
							entry.Item1 = pdfPath;
						}
						else
						{
							ControlExtension.ShowMsgBox($"Es ist ein Fehler aufgetreten bei der PDF-Konvertierung!{"\r\n".Repeat(2)}Die Datei '{entry.Item1}' wird im ursprünglichem Format hinzugefügt.");
						}
						break;
					case Elledex.Core.Items.ActivityEntry.AttachmentType.Sharepoint:
						if (sharepointpermissions != null && sharepointpermissions.Any())
						{
							bool linkFailed = false;
							// One link is created per distinct user. If any of them fails, linkFailed
							// keeps the path so the file is still attached.
							foreach (string current in sharepointpermissions.Select((PermissionSharepoint i) => i.EMail, true))
							{
								string filepath = entry.Item1;
								string user = current;
								bool dontwait = false;
								DateTime? nullable = mailWorkerItem.Activity.Deadline.DefaultIfNull(DateTime.MaxValue);
								string link = CreateSharepointLink(filepath, user, dontwait, nullable.Value);
								if (link.IsNotEmptyOrWhiteSpace())
								{
									linkText += $"Freigabe an '{current}'{"\r\n"}Datei: '{Path.GetFileName(entry.Item1).Replace("_", " ")}'{"\r\n"}Sharepoint-Link: {link}{"\r\n".Repeat(2)}";
								}
								else
								{
									ControlExtension.ShowMsgBox($"Es ist ein Fehler aufgetreten bei der Sharepoint-Link-Erstellung!{"\r\n".Repeat(2)}Die Datei '{entry.Item1}' wird im ursprünglichem Format hinzugefügt.");
									linkFailed = true;
								}
							}
							// The file is dropped only when every link succeeded; links that did
							// succeed stay in linkText either way.
							if (!linkFailed)
							{
								entry.Item1 = null;
							}
						}
						else
						{
							// With no permissions no link is made, and the path is kept so the
							// file is attached as is.
							ControlExtension.ShowMsgBox($"Es ist ein Fehler aufgetreten bei der Sharepoint-Link-Erstellung!{"\r\n".Repeat(2)}Die Datei '{entry.Item1}' wird im ursprünglichem Format hinzugefügt.");
						}
						break;
					}
					// Catches type None, fully linked SharePoint files and blank paths.
					if (entry.Item1.IsEmptyOrWhiteSpace())
					{
						continue;
					}
					olMail.Attachments.Add(entry.Item1, Missing.Value, Missing.Value, Path.GetFileName(entry.Item1).Replace("_", " "));
					// The temporary PDF is deleted right after Add (a file that already was a PDF
					// is attached itself and stays), and a failed delete is ignored.
					try
					{
						if (pdfPath.IsNotEmpty() && !string.Equals(pdfPath, attachment.Item1, StringComparison.OrdinalIgnoreCase))
						{
							File.Delete(pdfPath);
						}
					}
					catch (Exception)
					{
					}
					continue;
				}
				ControlExtension.ShowMsgBox($"Die Datei '{entry.Item1}' konnte nicht gefunden werden und wird nicht hinzugefügt.");
			}
			// Holds one block per successful share, for example user, file name and link, each
			// block followed by two line breaks.
			return linkText.IfEmpty("");
		}
		/// <summary>
		/// Returns the categories the message had before they are overwritten. With Index1 "4711"
		/// and a reply path set, the result is "#OI#I1=4711#Reply"; with no reply path it is
		/// "#OI#I1=4711#"; with a blank Index1 it is just "#OI".
		/// </summary>
		private string SetHWPSwitchOptions()
		{
			string categories = olMail.Categories;
			if (activity.Index.Index1.IsNotEmptyOrWhiteSpace())
			{
				if (mailWorkerItem.ReplyMailPath.IsEmptyOrWhiteSpace())
				{
					olMail.Categories = "#OI#I1={0}#".FormatWith(activity.Index.Index1);
				}
				else
				{
					olMail.Categories = "#OI#I1={0}#Reply".FormatWith(activity.Index.Index1);
				}
			}
			else
			{
				olMail.Categories = "#OI";
			}
			return categories;
		}
		private void SetAccount()
		{
			try
			{
				// If no account is set yet, the first session account is used (Outlook collections
				// start at 1); errors here are ignored so the lookup below still runs.
				if ((int)Common.OutlookVersion > 2003 && olMail.SendUsingAccount == null)
				{
					olMail.SendUsingAccount = Common.OutlookInstance.Session.Accounts[1];
				}
			}
			catch (Exception)
			{
			}
			try
			{
				string email = default(string);
				int Index = 1;
				// Checks index fields 1 to 6, skipping the one configured as IndexIsFirma. The
				// activity's value for IndexN is looked up by Name in the master-data list of the
				// same name, and the first non-blank Description ends the search.
				for (int index = 1; index <= 6; index++)
				{
					if (index != Common.OIConfig.Documents.IndexIsFirma)
					{
						Index = index;
						BindingList<Elledex.Core.Items.MasterData.Index> propertyValue = (BindingList<Elledex.Core.Items.MasterData.Index>)ObjectExtensions.GetPropertyValue(Common.MDB, "Index{0}".FormatWith(Index.ToString()));
						email = propertyValue.FirstOrDefault((Elledex.Core.Items.MasterData.Index i) => i.Name == Convert.ToString(ObjectExtensions.GetPropertyValue(activity?.Index, "Index{0}".FormatWith(Index.ToString()))))?.Description;
						if (email.IsNotEmptyOrWhiteSpace())
						{
							// Keeps only the first address-like token of the description; with no
							// match, Value is "" and no account is changed.
							email = Regex.Match(email, "[^\\s@]+@[^\\s@]+\\.[^\\s@]+")?.Value;
							break;
						}
					}
				}
				if (email.IsNotEmptyOrWhiteSpace())
				{
					bool accountFound = false;
					int accountCount = olMail.Session.Accounts.Count;
					// Compares SMTP addresses ignoring case. Non-matching accounts are released at
					// once, and the matched one is kept because the message now holds it.
					for (int i = 1; i <= accountCount; i++)
					{
						Outlook.Account account = olMail.Session.Accounts[i];
						if (email.Equals(account.SmtpAddress, StringComparison.CurrentCultureIgnoreCase))
						{
							olMail.SendUsingAccount = account;
							accountFound = true;
							break;
						}
						OutlookExtension.ReleaseCom(ref account);
					}
					// With no own account for the address, the message is sent on its behalf
					// through the first account.
					if (!accountFound)
					{
						olMail.SentOnBehalfOfName = email;
						olMail.SendUsingAccount = olMail.Session.Accounts[1];
					}
				}
			}
			catch (Exception ex)
			{
				// Lookup failures are saved rather than thrown, leaving any account set above in
				// place.
				ex.Save("");
			}
		}
	}
}
