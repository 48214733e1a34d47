/*
 * Records errors in a dated log folder and maps Outlook message importance to and from German
 * labels. ShowError builds a header from the user name and time, adds the exception and any debug
 * text, passes the result to WriteErrorLogAndDeleteOldFiles, and can then show the plain message.
 * The writer returns at once and does its file work on a pool thread: it makes today's folder,
 * removes folders whose log is a week old, and appends the entry. Failures in these logging paths
 * are caught and cleared rather than passed on.
 */
using System;
using System.IO;
using System.Threading.Tasks;

using Microsoft.VisualBasic.CompilerServices;
using Microsoft.VisualBasic;

using System.Windows.Forms;

using System.Linq;

namespace Elledex.Core
{
	public static partial class Common
	{
		public static void ShowError(string text, Exception ex = null, MsgBoxStyle MessageBoxIcon = MsgBoxStyle.Critical, string DebugInfo = "", bool show = true)
		{
			try
			{
				string txt = text;

				// Operators.CompareString treats null as equal to the empty string, so a null or
				// empty stored name falls back to the Windows account name.
				string benutzer = _Benutzer;
				if (Operators.CompareString(benutzer, "", false) == 0)
				{
					benutzer = Environment.UserName;
				}

				if (ex != null)
				{
					// {2} is the line break, used twice so the message starts after a blank line;
					// the exception's full text follows on its own line.
					txt = string.Format("USER: {0} _____________________ {1} __________________________________ {2}{2}{3}{2}{4}", benutzer, DateTime.Now, "\r\n", txt, ex);
				}
				else
				{
					txt = string.Format("USER: {0} _____________________ {1} __________________________________ {2}{2}{3}", benutzer, DateTime.Now, "\r\n", txt);
				}
				if (Operators.CompareString(DebugInfo, "", false) != 0)
				{
					txt = txt + "\r\n\r\n" + DebugInfo;
				}

				WriteErrorLogAndDeleteOldFiles(txt);

				if (show)
				{
					// Only the caller's text is shown, not the header or the exception. The VB
					// style value is cast directly to the Windows Forms icon.
					text.ShowMsgBox(MessageBoxButtons.OK, (System.Windows.Forms.MessageBoxIcon)MessageBoxIcon);
				}
			}
			catch (Exception ex2)
			{
				// A failure here, including one from the message box, is cleared so it does not
				// reach the caller.
				ProjectData.SetProjectError(ex2);
				ProjectData.ClearProjectError();
			}
		}

		public static void WriteErrorLogAndDeleteOldFiles(string txt)
		{
			try
			{
				var txtForTask = txt;
				// The log file's folder holds one folder a day; the text is what is written.
				string logFile = Path.Combine(GetLocalPath("log"), "Error.txt");
				try
				{
					// The call returns before the file work runs, so failures inside the task are
					// handled by the task's own catch, not by the catches below.
					Task.Run(() => // fire-and-forget
					{
						try
						{
							// The day folder sits in the log folder, e.g. "...\log\Error_20240131".
							string path = Path.GetDirectoryName(logFile) + "\\" + "Error_" + DateTime.Now.ToString("yyyyMMdd");
							if (Directory.Exists(path) == false)
							{
								Directory.CreateDirectory(path);
							}

							if (File.Exists(path + "\\Log.txt") == false)
							{
								File.Create(path + "\\Log.txt").Dispose();
							}

							foreach (string dir in Directory.GetDirectories(Path.GetDirectoryName(logFile)))
							{
								// Age is judged by the midnight of the creation date of each
								// folder's Log.txt against now minus seven days. For example, a
								// log made on the 3rd at 16:00 counts as 3rd 00:00 and is removed
								// once the 10th has begun. Folders without a Log.txt are kept.
								if (File.Exists(dir + "\\Log.txt") == true && File.GetCreationTime(dir + "\\Log.txt").Date < DateTime.Now.AddDays(-7.0))
								{
									bool deleted = false;
									// The delete is repeated until it succeeds, and the log text
									// is shown to the user after each failed try.
									while (!deleted)
									{
										try
										{
											Directory.Delete(dir, true);
											deleted = true;
										}
										catch (Exception ex)
										{
											ProjectData.SetProjectError(ex);
											deleted = false;

											// UI-Aufruf muss im UI-Thread passieren
											if (Application.OpenForms.Count > 0 && Application.OpenForms[0].IsHandleCreated)
											{
												// Invoke runs the box on the thread of the first
												// open form. If no form has a handle yet, the box is
												// shown from this pool thread.
												Application.OpenForms[0].Invoke((Action)(() => txtForTask.ShowMsgBox(MessageBoxButtons.OK, MessageBoxIcon.Hand)));
											}
											else
											{
												txtForTask.ShowMsgBox(MessageBoxButtons.OK, MessageBoxIcon.Hand);
											}
											
											ProjectData.ClearProjectError();
										}
									}
								}
							}

							// attempt = 1 means pending. Success sets it to 0 and each failure
							// increments it, so there are at most 9 attempts (attempt 1 through 9).
							int attempt = 1;
							do
							{
								try
								{
									using (FileStream fileStream = new FileStream(path + "\\Log.txt", FileMode.Append, FileAccess.Write, FileShare.ReadWrite))
									{
										byte[] bytes = System.Text.Encoding.UTF8.GetBytes(txtForTask);
										fileStream.Write(bytes, 0, bytes.Length);
										fileStream.Flush();

										byte[] value = "-------------------------------------------------------------------------------\r\n".EncodeToUTF8ByteArray();
										fileStream.Write(value, 0, value.Count<byte>());
										fileStream.Flush();
									}
									// Each entry also gets its own file in the day folder, named
									// from the log name, an underscore and the time to the
									// millisecond.
									string errorFileName = Path.GetFileNameWithoutExtension(logFile) + "_" + DateTime.Now.ToString("yyyyMMdd_HHmmssfff") + ".txt";

									using (FileStream errorFileStream = File.Create(path + "\\" + errorFileName))
									{
										byte[] bytes = System.Text.Encoding.UTF8.GetBytes(txtForTask);
										errorFileStream.Write(bytes, 0, bytes.Length);
										errorFileStream.Flush();
									}
									attempt = 0;
								}
								catch (Exception ex)
								{
									ProjectData.SetProjectError(ex);
									attempt++;
									ProjectData.ClearProjectError();
								}
							}
							while (attempt > 0 && attempt < 10);
						}
						catch (Exception ex)
						{
							ProjectData.SetProjectError(ex);
							ProjectData.ClearProjectError();
						}
					}).IgnoreExceptions();
				}
				catch (AggregateException ex)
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
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				ProjectData.ClearProjectError();
			}
		}

		public static string GetImportanceString(Microsoft.Office.Interop.Outlook.OlImportance olImportance)
		{
			switch (olImportance)
			{
				case Microsoft.Office.Interop.Outlook.OlImportance.olImportanceLow:
					return "Niedrig";
				case Microsoft.Office.Interop.Outlook.OlImportance.olImportanceNormal:
					return "Normal";
				case Microsoft.Office.Interop.Outlook.OlImportance.olImportanceHigh:
					return "Hoch";
			}
			// Any other enum value is shown as "Normal".
			return "Normal";
		}

		/// <summary>
		/// Maps the labels back: "Niedrig" gives 0, "Normal" gives 1 and "Hoch" gives 2. The
		/// comparison is case-sensitive, and any other text, null included, gives 0 rather than the
		/// Normal value.
		/// </summary>
		public static int GetImportanceValue(string importanceStr)
		{
			int result;
			if (Operators.CompareString(importanceStr, "Niedrig", false) != 0)
			{
				if (Operators.CompareString(importanceStr, "Hoch", false) == 0)
				{
					result = 2;
				}
				else if (Operators.CompareString(importanceStr, "Normal", false) == 0)
				{
					result = 1;
				}
				else
				{
					result = 0;
				}
			}
			else
			{
				result = 0;
			}
			return result;
		}
	}
}
