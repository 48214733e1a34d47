/*
 * Opens Elledex views, forms and dialogs, and sends appointment status mail.
 * SendAppointmentStatusMail finds the task ID for an appointment entry ID if none is given, then
 * searches the Outlook calendar items on the interface thread and passes every match to the mail
 * helper. The other methods pass one call to a form or view controller. Some wrap that call in
 * RunInUIThread, some call Common.EnsureMainGuiThread first, and some call it directly. Most catch
 * errors and show them to the user, while the status-mail path only saves its errors.
 */
using DevExpress.Office.Printing;
using DevExpress.Utils;
using DevExpress.Xpo;
using Elledex.Contracts;
using Elledex.Core;
using Elledex.Core.Configuration;
using Elledex.Core.Items;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using PGK.Extensions;
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Linq;
using Outlook = Microsoft.Office.Interop.Outlook;
using OutlookHelper = Elledex.Core.OutlookHelper.OutlookController;

namespace Elledex.Forms
{
	public sealed partial class FormConnector : MarshalByRefObject, IFormConnector
	{
		/// <summary>
		/// Does nothing when entryIDAppointment is empty or whitespace, or when no task ID is given
		/// and none can be found. Errors are saved, not shown, so the caller never sees a dialog.
		/// </summary>
		public void SendAppointmentStatusMail(string oiTaskId, string entryIDAppointment)
		{
			try
			{
				if (!entryIDAppointment.IsEmptyOrWhiteSpace())
				{
					if (oiTaskId.IsEmptyOrWhiteSpace())
					{
						try
						{
							// Single quotes are doubled so the ID stays one literal in the
							// DataTable filter: ab'c becomes '[EntryID] = 'ab''c''.
							DataRow[] rows = Common.TblAppointments.Select(string.Format("[EntryID] = '{0}'", entryIDAppointment.Replace("'", "''")));
							// Only an exact single match is used. With zero or several rows,
							// oiTaskId stays empty and the method ends without sending anything.
							if (rows.Count<DataRow>() == 1)
							{
								oiTaskId = ((dsTermin.TerminRow)rows[0]).OITaskID;
							}
						}
						catch (Exception ex)
						{
							// A failed lookup is dropped silently and leaves oiTaskId as it was.
							ProjectData.SetProjectError(ex);
							ProjectData.ClearProjectError();
						}
					}
					if (!oiTaskId.IsEmptyOrWhiteSpace())
					{
						this.RunInUIThread(delegate()
						{
							IList<Outlook.AppointmentItem> appointments = null;
							IList<Redemption.RDOAppointmentItem> rdoAppointments = null;
							// Fills the two lists through the ref parameters. Only the Outlook
							// list is checked first.
							OutlookHelper.GetCalendarItems(ref appointments, ref rdoAppointments, true);
							if (appointments != null)
							{
								try
								{
									// The loop does not stop at the first match, so every item
									// with an equal EntryID gets SetAppointmentStatus. An
									// exception stops the remaining items.
									using (IEnumerator<Outlook.AppointmentItem> enumerator = appointments.GetEnumerator())
									{
										while (enumerator.MoveNext())
										{
											Outlook.AppointmentItem appointment = enumerator.Current;
											if (appointment.EntryID == entryIDAppointment)
											{
												Common.MailHelper.SetAppointmentStatus(oiTaskId, appointment);
											}
										}
									}
								}
								catch (Exception e)
								{
									Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(e);
									e.Save("");
									Microsoft.VisualBasic.CompilerServices.ProjectData.ClearProjectError();
								}
							}
							else
							{
								// If no AppointmentItem list came back, the helper is called again
								// with appointments reset and an empty Appointment list, and that list is
								// searched instead.
								appointments = null;
								rdoAppointments = new List<Redemption.RDOAppointmentItem>();
								OutlookHelper.GetCalendarItems(ref appointments, ref rdoAppointments, true);
								// If this list is still null, nothing is updated and no error is
								// raised.
								if (rdoAppointments != null)
								{
									foreach (Redemption.RDOAppointmentItem rdoAppointment in rdoAppointments)
									{
										if (rdoAppointment.EntryID == entryIDAppointment)
										{
											Common.MailHelper.SetAppointmentStatus(oiTaskId, rdoAppointment, false);
										}
									}
								}
							}
						});
					}
				}
			}
			catch (Exception ex)
			{
				// Saved rather than shown, unlike the view methods below, which show the error.
				ProjectData.SetProjectError(ex);
				ex.Save("");
				ProjectData.ClearProjectError();
			}
		}

		/// <summary>
		/// An entry that is not an ActivityEntry, including null, is ignored. tmpContact is cast
		/// directly, so a non-null object of another type throws here, and that error is shown.
		/// </summary>
		private void ShowActivityAddEntry(object entry, bool createNewActivity, bool showActivity = false, object tmpContact = null, string oiTaskID = null, bool fileMove = false, string firmaAP = null)
		{
			ActivityEntry activityEntry = entry as ActivityEntry;
			if (activityEntry != null)
			{
				try
				{
					ViewsFormController.ShowActivitiesAddEntry(activityEntry, createNewActivity, (ContactItem)tmpContact, showActivity, oiTaskID, fileMove, firmaAP);
				}
				catch (Exception ex)
				{
					ProjectData.SetProjectError(ex);
					ex.Show("");
					ProjectData.ClearProjectError();
				}
			}
		}

		/// <summary>
		/// The entry ID collection is captured by the delegate and read when it runs on the
		/// interface thread.
		/// </summary>
		private void ShowActivitiesForEntries(ICollection<string> entryIDs, bool createNewActivity, bool showActivity = false)
		{
			try
			{
				this.RunInUIThread(delegate() 
                {
					ViewsFormController.ShowActivitiesFromEntryIDs(entryIDs, createNewActivity, showActivity);
                });
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				ex.Show("");
				ProjectData.ClearProjectError();
			}
		}

		/// <summary>
		/// Links the appointment with this entry ID to an activity for the given company and shows
		/// any failure.
		/// </summary>
		private void SetAppointmentToActivityOrShowError(string entryID, string companyName)
		{
			try
			{
				ViewsFormController.SetAppointmentToActivity(entryID, companyName);
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				ex.Show("");
				ProjectData.ClearProjectError();
			}
		}

		private void ShowTasksView()
		{
			try
			{
				ViewsFormController.ShowViewsForm(ViewsForm.ViewType.Tasks, null, null);
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				ex.Show("");
				ProjectData.ClearProjectError();
			}
		}

		/// <summary>
		/// Forwards to ShowActivityForm with a null third argument and adds no error handling of
		/// its own.
		/// </summary>
		private void ShowActivityForEntry(string entryID, object item = null)
		{
			ShowActivityForm(entryID, item, null);
		}

		/// <summary>
		/// Opens the activity for an OI task ID, passing an empty string as the second argument.
		/// </summary>
		private void ShowActivityForTask(string oiTaskID)
		{
			try
			{
				ActivityFormController.ShowActivityFromOITaskID(oiTaskID, "");
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				ex.Show("");
				ProjectData.ClearProjectError();
			}
		}

		private void CreateEmailFromAddressBook()
		{
			try
			{
				// The thread check runs before the address book dialog is opened.
				Common.EnsureMainGuiThread();
				ContactItem contactItem = ViewsFormController.ShowAddressBook();
				// The contact returned by the address book goes straight into CreateEmail, with no
				// check of its own here.
				MailItemController.CreateEmail(contactItem, true, true, "creating");
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				ex.Show("");
				ProjectData.ClearProjectError();
			}
		}

		private void ShowAppointmentsView()
		{
			try
			{
				Common.EnsureMainGuiThread();
				AppointmentViewsController.ShowForm();
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				ex.Show("");
				ProjectData.ClearProjectError();
			}
		}

		private void ShowContactForEntry(string entryID, object item = null)
		{
			ShowContactForm(entryID, item, null);
		}

		/// <summary>
		/// An empty ID or an unknown contact does nothing and shows no message.
		/// </summary>
		private void ShowContactByContactId(string oiContactID)
		{
			try
			{
				if (oiContactID.IsNotEmpty())
				{
					using (UnitOfWork unitOfWork = new UnitOfWork())
					{
						XPOContact contactByContactID = unitOfWork.GetContactByContactID(oiContactID);
						if (contactByContactID.IsNotNull<XPOContact>())
						{
							// The form opens on the interface thread, also for a call over IPC.
							string entryID = contactByContactID.EntryID, storeID = contactByContactID.GetStoreID();
							// The delegate captures only the two strings, not the XPO object, so
							// it does not depend on the unit of work that the using block
							// disposes.
							this.RunInUIThread(delegate() { ContactFormController.ShowForm(entryID, storeID); });
						}
					}
				}
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				ex.Show("");
				ProjectData.ClearProjectError();
			}
		}

		private void ShowContactsView()
		{
			try
			{
				Common.EnsureMainGuiThread();
				ViewsFormController.ShowViewsForm(ViewsForm.ViewType.Contacts, null, null);
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				ex.Show("");
				ProjectData.ClearProjectError();
			}
		}

		private void ShowElledexImportForm(string folderPath)
		{
			try
			{
				Common.EnsureMainGuiThread();
				ElledexImportForm.ShowElledexImport(folderPath);
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				ex.Show("");
				ProjectData.ClearProjectError();
			}
		}

		private void ShowInfoDialog()
		{
			try
			{
				Common.EnsureMainGuiThread();
				// The using block disposes the form once the modal dialog closes.
				using (InfoForm infoForm = new InfoForm())
				{
					infoForm.VersionInfo = Common.OIVersion;
					infoForm.SQLServerStoreTyp = Indexer.GetSQLStoreTyp;
					infoForm.ShowDialog();
				}
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				ex.Show("");
				ProjectData.ClearProjectError();
			}
		}

		private void ShowUserConfigDialog()
		{
			try
			{
				// Unlike the other dialog methods, no thread check or marshalling happens before
				// this call.
				UserConfigForm.ShowUserConfig();
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				ex.Show("");
				ProjectData.ClearProjectError();
			}
		}

		private void ShowTasksWvView()
		{
			try
			{
				// Opens the TasksWV view type of the views form.
				ViewsFormController.ShowViewsForm(ViewsForm.ViewType.TasksWV, null, null);
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				ex.Show("");
				ProjectData.ClearProjectError();
			}
		}

		/// <summary>
		/// Blocks the master data form only when the file is not found, the document folder is
		/// offline and SharePoint Online mode is off. When offline with the master data file
		/// present, the form still opens.
		/// </summary>
		private void ShowMasterDataForm()
		{
			try
			{
				bool masterDataExists = false;
				try
				{
					// If the existence check fails, masterDataExists stays false and the error is saved only
					// in debug mode.
					masterDataExists = File.Exists(Common.OIConfig.MasterDataPath);
				}
				catch (Exception ex)
				{
					ProjectData.SetProjectError(ex);
					ex.SaveIfDebugmodus("");
					ProjectData.ClearProjectError();
				}
				if (!masterDataExists && Common.IsDocFolderOffline && !APIOI.IsSharepointOnlineModus)
				{
					"Diese Funktion steht im Offlinemodus nicht zur Verfügung.{0}{0}Bitte wechseln Sie in den Onlinemodus um diese Operation auszuführen!".FormatWith(new object[] { "\r\n" }).ShowMsgBox();
				}
				else
				{
					Common.EnsureMainGuiThread();
					ShowMDBForm();
				}
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				ex.Show("");
				ProjectData.ClearProjectError();
			}
		}

		/// <summary>
		/// Opens the views form on the DeletedContacts view, marshalled to the interface thread.
		/// </summary>
		private void RunCachedUiAction()
		{
			try
			{
				this.RunInUIThread(delegate()
                {
                    ViewsFormController.ShowViewsForm(ViewsForm.ViewType.DeletedContacts, null, null);
                });
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				ex.Show("");
				ProjectData.ClearProjectError();
			}
		}

		/// <summary>
		/// Adds a ribbon page for the given Outlook folder configuration on the interface thread,
		/// passing true as the second argument.
		/// </summary>
		private void ProcessOutlookFolder(Config.OutlookConfig.OLFolderConfig folder)
		{
			try
			{
				this.RunInUIThread(delegate()
                {
					RibbonSetHelper.AddRibbonPage(folder, true);
                });
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				ex.Show("");
				ProjectData.ClearProjectError();
			}
		}

		private void ShowContactItemForm(object contactItem = null)
		{
			try
			{
				// The as cast turns any argument that is not a ContactItem into null, and the form
				// is opened with an empty entry ID.
				ContactFormController.ShowForm("", contactItem as ContactItem);
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				ex.Show("");
				ProjectData.ClearProjectError();
			}
		}
	}
}
