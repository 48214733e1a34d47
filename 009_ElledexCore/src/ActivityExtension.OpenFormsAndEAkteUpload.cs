/*
 * Finds the open window for a task and, in eAkte API mode, uploads a completed activity's file
 * entries before saving it. FindActivityForm matches a form by the TaskID of the ActivityItem,
 * ContactItem or CalendarItem stored in its Tag, and FindActivityItemInOpenForms reads the
 * ActivityItem property of that form. CheckAPIAutoUploadEAkte walks the entries in order, sends
 * each one through APIOI.MoveToAPI and stops at the first failure by throwing. After a failure the
 * activity is set back to active, and once the upload has started it is always saved, so entries
 * uploaded before the failure are kept.
 */
using DevExpress.XtraSplashScreen;
using Elledex.Core.Items;
using Elledex.Core.OutlookHelper;
using Microsoft.VisualBasic;
using System;
using System.Data;
using System.IO;
using System.Linq;
using System.Windows.Forms;

namespace Elledex.Core
{
	public static partial class ActivityExtension
	{
		public static Form FindActivityForm(string taskID)
		{
			// An empty taskID returns null without scanning. TaskIDs are compared as strings, and
			// the first matching form wins if several share a TaskID.
			Form form = (StringExtensions.IsEmpty(taskID) ? null : Enumerable.FirstOrDefault<Form>(Enumerable.Where<Form>(MiscellaneousExtension.GetOpenForms(), (Form w) => (w.Tag is ActivityItem && (w.Tag as ActivityItem).TaskID.ToString() == taskID) || (w.Tag is ContactItem && (w.Tag as ContactItem).TaskID.ToString() == taskID) || (w.Tag is CalendarItem && (w.Tag as CalendarItem).TaskID.ToString() == taskID))));
			return form;
		}

		public static ActivityItem FindActivityItemInOpenForms(string taskID)
		{
			Form form = FindActivityForm(taskID);
			// The as cast gives null when no form is found or the property value is not an
			// ActivityItem.
			return (form != null ? form.GetPropertyValue("ActivityItem") : null) as ActivityItem;
		}

		/// <summary>
		/// Returns false only after an error has been shown in non-bulk mode. In bulk mode no
		/// splash screen is used and errors are rethrown to the caller.
		/// </summary>
		public static bool CheckAPIAutoUploadEAkte(this ActivityItem obj, Form parentform, bool bulk = false)
		{
			// Any other API type or task status returns true without touching the activity.
			if (APIOI.ApiType == APIOI.ApiKind.eAkte && obj.Status.OutlookStatus == (int)Microsoft.Office.Interop.Outlook.OlTaskStatus.olTaskComplete)
			{
				try
				{
					if (!bulk)
					{
						SplashScreenManager.ShowForm(parentform, typeof(ProgressWaitForm), false, true, false, 2000);
						if (SplashScreenManager.Default != null)
						{
							SplashScreenManager.Default.SendCommand(ProgressWaitForm.WaitFormCommand.ResetProgressBar, null);
						}

						if (SplashScreenManager.Default != null)
						{
							// The maximum equals the entry count, and each entry steps the bar
							// once, skipped entries included, so the bar reaches its end.
							SplashScreenManager.Default.SendCommand(ProgressWaitForm.WaitFormCommand.SetProgressBarMaxValue, obj.ActivityEntries.Count);
						}

						if (SplashScreenManager.Default != null)
						{
							SplashScreenManager.Default.SetWaitFormDescription("Die Wartezeit ist abhängig von Anzahl der Einträge und der Dateigröße(n)");
						}
					}
					foreach (ActivityEntry aE in obj.ActivityEntries)
					{
						if (!bulk)
						{
							if (SplashScreenManager.Default != null)
							{
								SplashScreenManager.Default.SendCommand(ProgressWaitForm.WaitFormCommand.PerformStepProgressBar, 1);
							}

							if (SplashScreenManager.Default != null)
							{
								SplashScreenManager.Default.SetWaitFormCaption(StringExtensions.FormatWith("Dokument wird in {0} abgelegt", APIOI.ApiType.ToString()));
							}
						}
						// Web links and http paths are skipped because they already point to
						// remote content.
						if (aE.Type == ActivityEntry.ActivityEntryType.FileWebLink)
						{
							continue;
						}
						if (StringExtensions.IsNotEmptyOrWhiteSpace(aE.FilePath) && aE.FilePath.StartsWith("http"))
						{
							continue;
						}
						// An entry with an empty path is still passed to MoveToAPI. A non-empty
						// path that is missing on disk falls to the not-found error below.
						if (StringExtensions.IsEmptyOrWhiteSpace(aE.FilePath) || File.Exists(aE.FilePath))
						{
							APIOI.MoveToAPIResult moveToAPIResult = APIOI.MoveToAPI(obj, null, aE.FilePath, aE.FilePath, obj.ContactItem, false, false, aE, false, 0, false);
							if (moveToAPIResult.Succsess)
							{
								// ForeignID is overwritten on each success, so it ends up holding
								// the value from the last uploaded entry.
								obj.ForeignID = moveToAPIResult.ForeignID;
								aE.FilePath = moveToAPIResult.DocumentPath;
								aE.SetTypeFromPath();
								try
								{
									// Rows are found by name, and a missing row is skipped. Errors
									// here are only saved and do not stop the upload.
									dsUserProperties.UserPropertyRow userPropertyRow = (dsUserProperties.UserPropertyRow)Enumerable.FirstOrDefault<DataRow>(obj.UserProperties.Select("Name LIKE 'UPAPILastUploadTime'"));
									if (ObjectExtensions.IsNotNull<dsUserProperties.UserPropertyRow>(userPropertyRow))
									{
										userPropertyRow.Value = DateAndTime.Now;
									}
									userPropertyRow = (dsUserProperties.UserPropertyRow)Enumerable.FirstOrDefault<DataRow>(obj.UserProperties.Select("Name LIKE 'UPAPILastUploadUser'"));
									if (ObjectExtensions.IsNotNull<dsUserProperties.UserPropertyRow>(userPropertyRow))
									{
										userPropertyRow.Value = Common.Benutzer;
									}
								}
								catch (Exception ex)
								{
									ex.Save("");
								}
							}
							else
							{
								string uploadFailedText = "Die Datei / Eintrag '{1}' konnte nicht hochgeladen werden (Fehler seitens {3}).{0}{0}Bereits hochgeladene Einträge werden gespeichert.{0}{0}Die Operation für diesen Vorgang '{2}' wird abgebrochen und der Vorgang reaktiviert!{0}{0}{4}";
								// API failures are also thrown as FileNotFoundException, so the
								// catch below handles them the same way as a missing file. {0}
								// becomes a line break.
								throw new FileNotFoundException(StringExtensions.FormatWith(uploadFailedText,
									"\r\n",
									StringExtensions.IfEmptyOrWhiteSpace(aE.FilePath, aE.EntryDate.ToString()),
									StringExtensions.IfEmpty(obj.Subject, "-Kein Betreff-"),
									APIOI.ApiType.ToString(),
									StringExtensions.IfEmpty(moveToAPIResult.Errormsg, "")));
							}
						}
						else
						{
							string notFoundText = "Die Datei / Eintrag '{1}' konnte nicht gefunden werden.{0}{0}Bereits hochgeladene Einträge werden gespeichert.{0}{0}Die Operation für diesen Vorgang '{2}' wird abgebrochen und der Vorgang reaktiviert!";
							throw new FileNotFoundException(StringExtensions.FormatWith(notFoundText,
								"\r\n",
								StringExtensions.IfEmptyOrWhiteSpace(aE.FilePath, aE.EntryDate.ToString()),
								StringExtensions.IfEmpty(obj.Subject, "-Kein Betreff-")));
						}
					}
				}
				catch (Exception ex)
				{
					obj.Status = Common.MDB.GetOutlookTaskStatus(OutlookTaskStatus.Active);
					if (bulk)
					{
						throw ex;
					}
					ex.Show("");
					return false;
				}
				finally
				{
					if (!bulk)
					{
						SplashScreenManager.CloseForm(false);
					}

					// Runs after both success and failure, so it persists the entries uploaded so
					// far and the reactivated status, even before a bulk-mode exception reaches
					// the caller.
					OutlookController.SaveActivityItem(obj, true, null, true);
				}
			}
			return true;
		}
	}
}
