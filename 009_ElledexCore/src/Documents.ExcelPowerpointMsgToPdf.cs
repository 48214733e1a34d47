/*
 * Converts Excel, PowerPoint and Outlook MSG files to PDF and returns the output path. Excel uses
 * a DevExpress workbook and hands any failure to ConvertExcelToPDFA. PowerPoint is driven through
 * Office COM automation, with the FixedFormat registry value LastISO19005-1 held at 1 during the
 * save. MSG files are opened with Redemption, decrypted, written to a temporary HTML file with
 * embedded images, and passed to ConvertWordToPdfDevex. The PowerPoint and MSG paths return an
 * empty string on failure and can show the error when showError is true.
 */
using PostSharp.Patterns.Diagnostics;
using System.Runtime.InteropServices;
namespace Elledex.Core
{
	public partial class Documents
	{
		/// <summary>
		/// The workbook is exported to tmpPath, and toPDFA switches to PDF/A-3a options. On any
		/// exception the error is saved and ConvertExcelToPDFA is tried with the same paths and
		/// showError, so the caller receives that method's result instead of tmpPath.
		/// </summary>
		[Log]
		private static string ConvertExcelToPdfDevexx(string docpath, string tmpPath, [Optional,DefaultParameterValue(false)] bool toPDFA, [Optional,DefaultParameterValue(true)] bool showError)
		{
			try
			{
				DevExpress.Spreadsheet.Workbook workbook = new DevExpress.Spreadsheet.Workbook();
				// The chart controller and chart image services are registered before the document
				// is loaded so that charts in the workbook can be rendered when exporting.
				workbook.AddService(typeof(DevExpress.XtraSpreadsheet.Services.IChartControllerFactoryService), new DevExpress.XtraSpreadsheet.Services.Implementation.ChartControllerFactoryService());
				workbook.AddService(typeof(DevExpress.XtraSpreadsheet.Services.IChartImageService), new DevExpress.XtraSpreadsheet.Services.Implementation.ChartImageService());
				workbook.LoadDocument(docpath);
				DevExpress.XtraPrinting.PdfExportOptions pdfExportOptions = null;
				if (toPDFA)
				{
					pdfExportOptions = new DevExpress.XtraPrinting.PdfExportOptions();
					pdfExportOptions.PdfACompatibility = DevExpress.XtraPrinting.PdfACompatibility.PdfA3a;
					workbook.ExportToPdf(tmpPath, pdfExportOptions);
				}
				else
				{
					workbook.ExportToPdf(tmpPath);
				}
				return tmpPath;
			}
			catch (System.Exception ex)
			{
				// The Set and Clear ProjectError pair keeps the Visual Basic Err state in step
				// with the caught exception; the same pattern appears in every catch block in this
				// file.
				Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(ex);
				MiscellaneousExtension.Save(ex, "");
				string result = ConvertExcelToPDFA(docpath, tmpPath, showError);
				Microsoft.VisualBasic.CompilerServices.ProjectData.ClearProjectError();
				return result;
			}
		}

		/// <summary>
		/// A separate PowerPoint instance is started and the presentation is saved as a PDF copy at
		/// tmpPath. The presentation, the Presentations collection and the application are always
		/// released in the finally block, even after a failure.
		/// </summary>
		[Log]
		private static string ConvertPowepointToPdf(string docPath, string tmpPath, [Optional,DefaultParameterValue(true)] bool showError)
		{
			Microsoft.Office.Interop.PowerPoint.Application application = null;
			Microsoft.Office.Interop.PowerPoint.Presentation presentation = null;
			Microsoft.Office.Interop.PowerPoint.Presentations presentations = null;
			string result;
			// When the Outlook version is older than 2010, PowerPoint is never started and an
			// empty string is returned.
			if (Common.OutlookVersion < Common.OutlookVersions.Outlook2010)
			{
				result = "";
			}
			else
			{
				try
				{
					try
					{
						application = (Microsoft.Office.Interop.PowerPoint.Application)System.Activator.CreateInstance(System.Runtime.InteropServices.Marshal.GetTypeFromCLSID(new System.Guid("91493441-5A91-11CF-8700-00AA0060263B")));
					}
					catch (System.Exception ex)
					{
						Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(ex);
						// If the first creation attempt throws, the same CLSID is tried once more,
						// and a second failure falls through to the outer catch.
						application = (Microsoft.Office.Interop.PowerPoint.Application)System.Activator.CreateInstance(System.Runtime.InteropServices.Marshal.GetTypeFromCLSID(new System.Guid("91493441-5A91-11CF-8700-00AA0060263B")));
						Microsoft.VisualBasic.CompilerServices.ProjectData.ClearProjectError();
					}
					try
					{
						presentations = application.Presentations;
						// The arguments are ReadOnly, Untitled and WithWindow, so the first
						// attempt opens the file read-only without a window.
						presentation = presentations.Open(docPath, Microsoft.Office.Core.MsoTriState.msoCTrue, Microsoft.Office.Core.MsoTriState.msoFalse, Microsoft.Office.Core.MsoTriState.msoFalse);
					}
					catch (System.Exception ex)
					{
						Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(ex);
						// The retry opens the file writable and with a window visible.
						presentation = presentations.Open(docPath, Microsoft.Office.Core.MsoTriState.msoFalse, Microsoft.Office.Core.MsoTriState.msoFalse, Microsoft.Office.Core.MsoTriState.msoTrue);
						Microsoft.VisualBasic.CompilerServices.ProjectData.ClearProjectError();
					}
					if (ObjectExtensions.IsNotNull(presentation) && Common.OutlookVersion >= Common.OutlookVersions.Outlook2007)
					{
						// The key path includes the major Office version from GetOutlookVersion,
						// for example Office\16.0\Common\FixedFormat when it returns 16.
						Microsoft.Win32.RegistryKey registryKey = My.MyProject.Computer.Registry.CurrentUser.OpenSubKey($"SOFTWARE\\Microsoft\\Office\\{Common.GetOutlookVersion()}.0\\Common\\FixedFormat", writable: true);
						try
						{
							int previousValue = 0;
							try
							{
								// A missing or non-numeric value leaves previousValue at 0, so the later
								// restore writes 0 rather than skipping.
								previousValue = Microsoft.VisualBasic.CompilerServices.Conversions.ToInteger(registryKey.GetValue("LastISO19005-1", 0));
							}
							catch (System.Exception ex)
							{
								Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(ex);
								Microsoft.VisualBasic.CompilerServices.ProjectData.ClearProjectError();
							}
							// The value is written only when it differs from 1, and the restore
							// below uses the same test, so a value that is already 1 is never
							// touched. For example, a stored 0 becomes 1 for the save and is then
							// written back as 0.
							if (previousValue != 1)
							{
								registryKey.SetValue("LastISO19005-1", 1, Microsoft.Win32.RegistryValueKind.DWord);
							}
							presentation.SaveCopyAs(tmpPath, Microsoft.Office.Interop.PowerPoint.PpSaveAsFileType.ppSaveAsPDF, Microsoft.Office.Core.MsoTriState.msoTriStateMixed);
							if (previousValue != 1)
							{
								registryKey.SetValue("LastISO19005-1", previousValue, Microsoft.Win32.RegistryValueKind.DWord);
							}
						}
						finally
						{
							if (registryKey != null)
							{
								((System.IDisposable)registryKey).Dispose();
							}
						}
					}
					// Errors from Close are swallowed so that the COM cleanup still runs.
					try
					{
						presentation.Close();
					}
					catch (System.Exception ex)
					{
						Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(ex);
						Microsoft.VisualBasic.CompilerServices.ProjectData.ClearProjectError();
					}
				}
				catch (System.Exception ex)
				{
					Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(ex);
					if (showError)
					{
						MiscellaneousExtension.Show(ex, "");
					}
					// A failure clears tmpPath, so the method returns an empty string.
					tmpPath = "";
					Microsoft.VisualBasic.CompilerServices.ProjectData.ClearProjectError();
				}
				finally
				{
					// Objects are released child-first: presentation, then presentations, and only
					// then the application is quit and released. Each ref round-trip copies the
					// released reference back into its local.
					object comObject = presentation;
					OutlookExtension.ReleaseComObject(ref comObject);
					presentation = (Microsoft.Office.Interop.PowerPoint.Presentation)comObject;
					comObject = presentations;
					OutlookExtension.ReleaseComObject(ref comObject);
					presentations = (Microsoft.Office.Interop.PowerPoint.Presentations)comObject;
					try
					{
						if (ObjectExtensions.IsNotNull(application))
						{
							application.Quit();
						}
					}
					catch (System.Exception ex)
					{
						Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(ex);
						Microsoft.VisualBasic.CompilerServices.ProjectData.ClearProjectError();
					}
					comObject = application;
					OutlookExtension.ReleaseComObject(ref comObject);
					application = (Microsoft.Office.Interop.PowerPoint.Application)comObject;
				}
				result = tmpPath;
			}
			return result;
		}

		/// <summary>
		/// The MSG is loaded from docPath through a Redemption session and decrypted. It is saved
		/// as HTML with embedded images and then converted by ConvertWordToPdfDevex using the same
		/// toPDFA and showError settings.
		/// </summary>
		[Log]
		private static string ConvertMSGToPdf(string docPath, string tmpPath, [Optional,DefaultParameterValue(false)] bool toPDFA, [Optional,DefaultParameterValue(true)] bool showError)
		{
			Redemption.IRDOSession rdosession = null;
			try
			{
				rdosession = RDOExtension.CreateRDOSession(false);
				Redemption.RDOMail mail = RDOExtension.Decrypt(rdosession.GetMessageFromMsgFile(docPath, false));
				// GetTempFileName creates an empty file with a unique name, which SaveAs then
				// overwrites with the HTML.
				string htmlPath = System.IO.Path.GetTempFileName();
				((Redemption.IRDOMail)mail).SaveAs(htmlPath, Redemption.rdoSaveAsType.olHTMLEmbeddedImages);
				// The Word converter's return value replaces tmpPath, so its result is what this
				// method returns.
				tmpPath = ConvertWordToPdfDevex(htmlPath, tmpPath, toPDFA, showError);
			}
			catch (System.Exception ex)
			{
				Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(ex);
				if (showError)
				{
					MiscellaneousExtension.Show(ex, "");
				}
				tmpPath = "";
				Microsoft.VisualBasic.CompilerServices.ProjectData.ClearProjectError();
			}
			finally
			{
				// The RDO session is released whether the conversion succeeded or failed.
				OutlookExtension.ReleaseCom(ref rdosession);
			}
			return tmpPath;
		}
	}
}
