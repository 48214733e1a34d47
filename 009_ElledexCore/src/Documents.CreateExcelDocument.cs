/*
 * Builds an Excel workbook from a template. The template is opened through OfficeExtension, and
 * custom properties and keywords are copied onto it from the dictionary. The workbook is then
 * saved in one of two ways. Normally it is saved under a temporary name made from the target path
 * and then moved into place; when that temporary path is too long, it is saved straight to the
 * target. Afterwards Excel is either shown or quit, as the caller chose.
 * CreateAndOpenExcelDocument skips saving and only shows the filled-in template in Excel. Errors
 * are shown through MiscellaneousExtension.Show.
 */
using System;
using System.Collections.Generic;
using System.IO;
using Elledex.Core;
using ComTypes = System.Runtime.InteropServices.ComTypes;
using IO = System.IO;
using PostSharp.Patterns.Diagnostics;
using Excel = Microsoft.Office.Interop.Excel;

namespace Elledex.Core {
    // Contains a number of utility functions for Office File manipulation
    public partial class Documents {
        /// <summary>
        /// Returns true once saving and the show-or-quit step finish. Any exception in the main
        /// block is reported, Excel is quit, and the method returns false.
        /// </summary>
        public static bool CreateExcelDocument(string templatePath, string docPath, Dictionary<string, object> props, bool openDocument = true) {
            Excel.Application app = default;
            Excel.Workbook workbook = default;
            // Set when the workbook is saved directly to docPath, so the save-close-move sequence
            // below is skipped.
            bool retro = default;
            object comObject;

            try {
                {
                    workbook = OfficeExtension.GetExcelWorkbook(templatePath);
                    app = workbook.Application;
                    OfficeExtension.SetCustomDocumentProperties(workbook, props);
                    OfficeExtension.SetBuiltinDocumentPropertyKeywords(workbook, props);
                    string newdir = GetTempFileNameInDirectory(docPath);
                    // A temporary path over 218 characters makes the save target docPath itself.
                    // For example, a 230-character temporary path sets retro to true.
                    if (newdir.Length > 218) {
                        newdir = docPath;
                        retro = true;
                    }

                    if (templatePath.EndsWith("xltm", StringComparison.OrdinalIgnoreCase)) {
                        // Save as macro-enabled file
                        workbook.SaveAs(newdir, Excel.XlFileFormat.xlOpenXMLWorkbookMacroEnabled, AccessMode: Excel.XlSaveAsAccessMode.xlNoChange);
                    } else {
                        // Major version of the running Excel
                        string excelVersion = app.Version.Substring(0, 2);
                        // The first two characters of Version are parsed. For example, "16.0"
                        // gives 16, which is above 11, so an .xlt template is saved in the
                        // xlExcel8 format.
                        if (int.Parse(excelVersion) > 11 && templatePath.EndsWith(".xlt", StringComparison.OrdinalIgnoreCase)) {
                            // Save as compatible format
                            workbook.SaveAs(newdir, Excel.XlFileFormat.xlExcel8, AccessMode: Excel.XlSaveAsAccessMode.xlNoChange);
                        } else if (int.Parse(excelVersion) > 11) {
                            workbook.SaveAs(newdir, AccessMode: Excel.XlSaveAsAccessMode.xlNoChange);
                        } else {
                            workbook.SaveAs(newdir, AccessMode: Excel.XlSaveAsAccessMode.xlNoChange);
                        }
                    }

                    OfficeExtension.SetCustomDocumentProperties(workbook, props);
                    OfficeExtension.SetBuiltinDocumentPropertyKeywords(workbook, props);
                    // On the temporary-file path, the workbook is saved and closed before the
                    // move, because the file must be released first. The workbook reference is
                    // then dropped and, if wanted, docPath is reopened in the same Excel instance.
                    if (!retro) {
                        workbook.Save();
                        ((Excel._Workbook)workbook).Close();
                        FileExtensions.Move(FileExtensions.CreateFileInfo(newdir), docPath);
                        comObject = workbook;
                        OutlookExtension.ReleaseComObject(ref comObject);
                        workbook = (Excel.Workbook)comObject;
                        if (openDocument) {
                            try {
                                workbook = OfficeExtension.GetWorkbook(app, docPath);
                            } catch (Exception ex) {
                                // A second open attempt; if it fails too, the exception reaches
                                // the outer catch and the method returns false.
                                workbook = OfficeExtension.GetWorkbook(app, docPath);
                            }
                        }
                    }
                    // Failures while showing or quitting Excel are swallowed, so a saved document
                    // still yields true.
                    try {
                        if (openDocument) {
                            app.Visible = true;
                            app.ActiveWindow.Activate();
                        } else {
                            app.Quit();
                            comObject = app;
                            OutlookExtension.ReleaseComObject(ref comObject);
                            app = (Excel.Application)comObject;
                        }
                    } catch (Exception ex) {
                    }
                    return true;
                }
            } catch (Exception ex) {
                MiscellaneousExtension.Show(ex, "");
                // app is still null if opening the template threw. The null-reference error from
                // Quit is then swallowed, and the COM reference is released in finally either way.
                try {
                    app.Quit();
                } catch (Exception) {
                } finally {
                    comObject = app;
                    OutlookExtension.ReleaseComObject(ref comObject);
                    app = (Excel.Application)comObject;
                }
            }

            // Reached only after the outer catch, so the workbook reference is released here
            // before returning false.
            comObject = workbook;
            OutlookExtension.ReleaseComObject(ref comObject);
            workbook = (Excel.Workbook)comObject;
            return false;
        }

        /// <summary>
        /// Opens the template and fills in its properties, then makes Excel visible and focused
        /// without saving anything. The finally block releases both local COM references whether
        /// this succeeds or not.
        /// </summary>
        public static bool CreateAndOpenExcelDocument(string templatePath, Dictionary<string, object> props) {
            bool function = default;
            Excel.Application app = default;
            Excel.Workbook workbook = default;
            try {
                {
                    workbook = OfficeExtension.GetExcelWorkbook(templatePath);
                    app = workbook.Application;
                    OfficeExtension.SetCustomDocumentProperties(workbook, props);
                    OfficeExtension.SetBuiltinDocumentPropertyKeywords(workbook, props);
                    app.Visible = true;
                    app.ActiveWindow.Activate();
                    Common.SetExcelApplicationFocus();
                }
            } catch (Exception ex) {
                MiscellaneousExtension.Show(ex, "");
                try {
                    // If opening the template threw, app is null and the resulting error is
                    // swallowed.
                    app.Quit();
                } catch (Exception) {
                }
            } finally {
                OutlookExtension.ReleaseCom(ref workbook);
                OutlookExtension.ReleaseCom(ref app);
            }

            return function;
        }
    }

}
