/*
 * Converts Word and Excel documents to PDF files at a path the caller supplies. Word files go
 * through the DevExpress rich-edit server, which shrinks oversized images and can write PDF/A-3a.
 * If that throws, the error is saved and the work passes to ConvertWordToPDFA. Excel workbooks are
 * opened through COM automation and exported while a registry value is temporarily set. They are
 * then closed without saving, and the workbook, workbooks collection and application are released
 * in a finally block.
 */
using DevExpress.XtraPrinting;
using DevExpress.XtraRichEdit;
using DevExpress.XtraRichEdit.API.Native;
using Elledex;
using Microsoft.VisualBasic.CompilerServices;
using Microsoft.Win32;
using System;
using System.Runtime.InteropServices;
using PostSharp.Patterns.Diagnostics;

namespace Elledex.Core
{
	public partial class Documents
    {       
        /// <summary>
        /// Sets the first section to A4, fits images to it and exports. It returns tmpPath on
        /// success or whatever the fallback converter returns.
        /// </summary>
        [Log(AttributeExclude = false)]

        private static string ConvertWordToPdfDevex(string docpath, string tmpPath, bool toPDFA = false, bool showError = true)
		{
            try
            {
                RichEditDocumentServer documentServer = new RichEditDocumentServer();
                RichEditDocumentServer devDoc = documentServer;
                devDoc.LoadDocument(docpath);
                // Only the first section's paper size is set, and only its page and margins are
                // used when images are scaled below.
                devDoc.Document.Sections[0].Page.PaperKind = DXPaperKind.A4;

                // Downscale images to fit within page content area
                DevExpress.XtraRichEdit.API.Native.DocumentImageCollection images = documentServer.Document.Images;
                DevExpress.XtraRichEdit.API.Native.Section section = documentServer.Document.Sections[0];
                for (int i = 0, loopTo = ((System.Collections.ICollection)images).Count - 1; i <= loopTo; i++)
                {
                    var image = images[i];
                    // The scale is the smaller of the content width and height ratios, so aspect
                    // ratio is kept. For example, a 9000 by 13000 content area and an 18000 by
                    // 10000 image give min(0.5, 1.3) = 0.5. Images that already fit get a value of
                    // 1 or more and keep their size.
                    float scaleValue = Math.Min((section.Page.Width - section.Margins.Right - section.Margins.Left) / image.OriginalSize.Width, (section.Page.Height - section.Margins.Top - section.Margins.Bottom) / image.OriginalSize.Height);
                    if (scaleValue < 1.0f)
                    {
                        image.ScaleX = scaleValue;
                        image.ScaleY = scaleValue;
                    }

                }
                PdfExportOptions options = new PdfExportOptions();
                // PDF/A-3a compliance is requested only when toPDFA is true; otherwise default
                // export options apply.
                if (toPDFA)
                {
                    options.PdfACompatibility = PdfACompatibility.PdfA3a;
                }

                documentServer.ExportToPdf(tmpPath, options);
                return tmpPath;
            }
            catch (Exception ex)
            {
                // Any failure in loading, scaling or export is recorded, then the same paths go to
                // the other converter with showError.
                ex.Save();
                string result = ConvertWordToPDFA(docpath, tmpPath, showError);
                return result;
            }
		}

        /// <summary>
        /// Returns tmpPath on success and an empty string if an exception reaches the outer catch,
        /// showing it first when showError is true.
        /// </summary>
        private static string ConvertExcelToPDFA(string docPath, string tmpPath, bool showError = true)
		{
			Microsoft.Office.Interop.Excel.Application myExcelApplication = default(Microsoft.Office.Interop.Excel.Application);
			Microsoft.Office.Interop.Excel.Workbook myExcelWorkbook = default(Microsoft.Office.Interop.Excel.Workbook);
			Microsoft.Office.Interop.Excel.Workbooks myExcelWorkbooks = default(Microsoft.Office.Interop.Excel.Workbooks);
			try
			{
				try
				{
					myExcelApplication = (Microsoft.Office.Interop.Excel.Application)Activator.CreateInstance(Marshal.GetTypeFromCLSID(new Guid("00024500-0000-0000-C000-000000000046")));
				}
				catch (Exception ex)
				{
					myExcelApplication = (Microsoft.Office.Interop.Excel.Application)Activator.CreateInstance(Marshal.GetTypeFromCLSID(new Guid("00024500-0000-0000-C000-000000000046")));
				}

				try
				{
					myExcelWorkbooks = myExcelApplication.Workbooks;
					myExcelWorkbook = myExcelWorkbooks.Open(docPath);
				}
				catch (Exception ex)
				{
					myExcelWorkbook = myExcelApplication.Workbooks.Open(docPath);
				}

				object myRegistryKey;
				int iSettingValue;
				// Export happens only for Office 2007 or later as reported by
				// Common.OutlookVersion.
				if (Common.OutlookVersion >= Common.OfficeVersion.Office2007)
				{
					using (RegistryKey tmpRegistry = My.MyProject.Computer.Registry.CurrentUser.OpenSubKey(string.Format(@"SOFTWARE\Microsoft\Office\{0}.0\Common\FixedFormat", Common.GetOutlookVersion()), true))
					{
						myRegistryKey = tmpRegistry;
						iSettingValue = 0;
						try
						{
							iSettingValue = Conversions.ToInteger(((RegistryKey)myRegistryKey).GetValue("LastISO19005-1", 0));
						}
						catch(Exception ex)
						{
						}
						// The value is forced to 1 for the export. The finally block writes back
						// the old value even if the export throws, and nothing changes when it was
						// already 1.
						if (iSettingValue != 1)
							((RegistryKey)myRegistryKey).SetValue("LastISO19005-1", 1, RegistryValueKind.DWord);

						try
						{
							myExcelWorkbook.ExportAsFixedFormat(Microsoft.Office.Interop.Excel.XlFixedFormatType.xlTypePDF, tmpPath, Microsoft.Office.Interop.Excel.XlFixedFormatQuality.xlQualityStandard, true, false, 0, 0, false);

						}
						finally
						{
							if (iSettingValue != 1)
								((RegistryKey)myRegistryKey).SetValue("LastISO19005-1", iSettingValue, RegistryValueKind.DWord);
						}
					}
				}

				try
				{
					// Closing without saving leaves the source workbook untouched. Close errors
					// are ignored so the export still counts as done.
					myExcelWorkbook.Close(Microsoft.Office.Interop.Excel.XlSaveAction.xlDoNotSaveChanges);
				}
				catch (Exception ex)
				{
				}
			}
			catch (Exception ex)
			{
				if (showError)
					ex.Show();

				tmpPath = "";
			}
			finally
			{
				// Releases go from the workbook, to the collection, then quit, then the
				// application. Each write-back stores whatever ReleaseComObject leaves in the
				// reference.
				object tmpPtr = myExcelWorkbook;
				OutlookExtension.ReleaseComObject(ref tmpPtr);
				myExcelWorkbook = (Microsoft.Office.Interop.Excel.Workbook)tmpPtr;
				tmpPtr = myExcelWorkbooks;
				OutlookExtension.ReleaseComObject(ref tmpPtr);
				myExcelWorkbooks = (Microsoft.Office.Interop.Excel.Workbooks)tmpPtr;
				try
				{
					if (myExcelApplication.IsNotNull())
						myExcelApplication.Quit();
				}
				catch (Exception ex)
				{
				}

				tmpPtr = myExcelApplication;
				OutlookExtension.ReleaseComObject(ref tmpPtr);
				myExcelApplication = (Microsoft.Office.Interop.Excel.Application)tmpPtr;
			}

			return tmpPath;
		}
	}
}
