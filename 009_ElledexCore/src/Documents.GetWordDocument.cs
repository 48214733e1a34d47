/*
 * Creates a Word document from a template by opening the template, writing the given properties as
 * custom document properties and built-in keywords, and saving it in a format chosen from the
 * template extension and Word's major version. The save normally goes to a temporary file beside
 * the target, which is then closed and moved to docPath and optionally reopened and shown. On any
 * exception the error is shown, Word is quit, COM references are released and null is returned.
 */
using Microsoft.Office.Interop.Word;
using System;
using System.Collections.Generic;

namespace Elledex.Core
{
    public partial class Documents
    {
        #region Create Document

        /// <returns>Microsoft.Office.Interop.Word.Document</returns>
        private static Document GetWordDocument(string templatePath, string docPath, Dictionary<string, object> props, bool openDocument = true)
        {
            Application application = null;
            Document wordDocument = null;
            try
            {
                wordDocument = templatePath.GetWordDocument();
                // The Word instance is taken from the opened document so that the version check,
                // reopen and quit below all act on that same instance.
                application = wordDocument.Application;
                wordDocument.SetCustomDocumentProperties(props, true);
                wordDocument.SetBuiltinDocumentPropertyKeywords(props);

                var tempFile = GetTempFileNameInDirectory(docPath);
                bool saveToUserTemp = false;
                // When the temporary name exceeds 250 characters, the save goes straight to
                // docPath and the close, move and reopen block below is skipped, leaving the
                // document open as it is.
                if (tempFile.Length > 250)
                {
                    tempFile = docPath;
                    saveToUserTemp = true;
                }

                // Only the first two characters are parsed; a version string such as "16.0" gives
                // 16.
                var wordVersion = int.Parse(application.Version.Substring(0, 2));

                // A .dotm template keeps macros: SaveAs is used below version 14, SaveAs2 from 14
                // upward.
                if (templatePath.EndsWith(".dotm", StringComparison.OrdinalIgnoreCase))
                {
                    if (wordVersion < 14)
                    {
                        wordDocument.SaveAs(tempFile, WdSaveFormat.wdFormatXMLDocumentMacroEnabled);
                    }
                    else
                    {
                        wordDocument.SaveAs2(tempFile, WdSaveFormat.wdFormatXMLDocumentMacroEnabled);
                    }
                }
                else if (templatePath.EndsWith(".dot", StringComparison.OrdinalIgnoreCase))
                {
                    // A .dot template: version 11 saves with no format argument, 12 uses SaveAs
                    // with wdFormatDocument, and any other version uses SaveAs2.
                    switch (wordVersion)
                    {
                        case 11:
                            {
                                wordDocument.SaveAs(tempFile);
                                break;
                            }
                        case 12:
                            {
                                wordDocument.SaveAs(tempFile, WdSaveFormat.wdFormatDocument);
                                break;
                            }
                        default:
                            {
                                wordDocument.SaveAs2(tempFile, WdSaveFormat.wdFormatDocument);
                                break;
                            }
                    }
                }
                else if (int.Parse(wordVersion.ToString()) == 12)
                {
                    wordDocument.SaveAs(tempFile, WdSaveFormat.wdFormatDocumentDefault);
                }
                else if (int.Parse(wordVersion.ToString()) > 12)
                {
                    wordDocument.SaveAs2(tempFile, WdSaveFormat.wdFormatDocumentDefault);
                }

                // Properties are written again after the save, now with false as the second
                // argument, and keywords are reapplied.
                wordDocument.SetCustomDocumentProperties(props, false);
                wordDocument.SetBuiltinDocumentPropertyKeywords(props);

                if (!saveToUserTemp)
                {
                    // The document is saved and closed before the move so Word no longer holds the
                    // temporary file.
                    wordDocument.Save();
                    ((_Document)wordDocument).Close();
                    FileExtensions.CreateFileInfo(tempFile).Move(docPath);
                    object documentObject = wordDocument;
                    // The reference is released and whatever the call leaves in the ref variable
                    // is stored back.
                    OutlookExtension.ReleaseComObject(ref documentObject);
                    wordDocument = (Document)documentObject;
                    if (openDocument)
                    {
                        try
                        {
                            wordDocument = application.GetDocument(docPath);
                        }
                        catch (Exception ex)
                        {
                            // A failed reopen is attempted once more; a second failure reaches the
                            // outer catch.
                            wordDocument = application.GetDocument(docPath);
                        }
                    }
                }

                // Errors while showing or quitting Word are swallowed so the document is still
                // returned.
                try
                {
                    if (openDocument)
                    {
                        application.Visible = true;
                        application.Activate();
                    }
                    else
                    {
                        ((_Application)application).Quit();
                        object applicationObject = application;
                        OutlookExtension.ReleaseComObject(ref applicationObject);
                        application = (Application)applicationObject;
                    }
                }
                catch (Exception ex)
                {
                }

                return wordDocument;
            }
            catch (Exception ex)
            {
                ex.Show("");
                // Quitting may throw, for instance if the application was never obtained; the
                // finally block releases the reference either way.
                try
                {
                    ((_Application)application).Quit();
                }
                catch (Exception)
                {
                }
                finally
                {
                    object applicationObject = application;
                    OutlookExtension.ReleaseComObject(ref applicationObject);
                    application = (Application)applicationObject;
                }
            }

            // Reached only after the outer catch, since the try block always returns.
            object releasedDocument = wordDocument;
            OutlookExtension.ReleaseComObject(ref releasedDocument);
            wordDocument = (Document)releasedDocument;

            return null;
        }

        #endregion Create Document
    }
}
