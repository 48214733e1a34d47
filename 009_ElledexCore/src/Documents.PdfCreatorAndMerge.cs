using System;
using System.Diagnostics;
using System.Diagnostics.CodeAnalysis;
using System.IO;
using System.Windows.Forms;
using DevExpress.Pdf;
using DevExpress.XtraPrinting;
using Elledex.Core;
using Elledex.Core.Configuration;
using Elledex.Enums;
using Elledex.Printing;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Microsoft.Win32;
using System.Drawing;
using System.Security.Cryptography;
using PostSharp.Patterns.Diagnostics;

namespace Elledex.Core
{
    public partial class Documents
    {
       
        /// <summary>
        /// Diese Methode konvertiert die Quelldatei über den in Elledex Server installierten PDFCreator in ein PDF/A-Dokument, welches am Zielort destFileName(.PDF) gespeichert wird.
        /// </summary>
        /// <param name="docPath">Das zu konvertierende Dokument.</param>
        /// <param name="destFileName">Der Pfad des Konvertierten Endproduktes im PDF/A-Format.</param>
        /// <returns>Gibt im Erfolgsfall den Pfad der konvertierten Datei zurück.</returns>
        public static string ConvertFileToPDFAViaPdfCreator(string docPath, string destFileName, bool showErrorOrInstallDialogIfPossible)
        {
            PDFPrinterV3 pdfPrinter = null;
            try
            {
                pdfPrinter = new PDFPrinterV3();

                if (destFileName.IsNotEmptyOrWhiteSpace() && docPath.IsNotEmptyOrWhiteSpace())
                    pdfPrinter.PrintPDF(destFileName, docPath, true);
            }
            catch (System.Exception exception)
            {
                // Callers treat a null result as failure, so the target path is cleared before any
                // dialog is shown.
                destFileName = null;

                // Only the exact PDFCreator-missing message leads to the install offer; any other
                // error is shown as it is.
                if (showErrorOrInstallDialogIfPossible)
                    if (exception.Message != @"Bitte installieren Sie den aktuell unterstützten PDFCreator für diese Funktionalität.

Der Vorgang wird nun abgebrochen!")
                        exception.Show();
                    else
                        {
                        // The missing-printer error is logged before the user is asked about
                        // installing.
                        exception.Save();

                        // {0} is the line break and {1} is the exception message, so the question
                        // appears below the original text.
                        if (("{1}{0}{0}Möchten Sie die Installation nun starten{0}(Sie benötigen hierzu Installationsberechtigungen).{0}{0}Nach der Installation kann es erforderlich sein den PC neu zu starten, damit diese Funktion zur Verfügung steht!".FormatWith("\r\n", exception.Message)).ShowMsgBox(MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) == DialogResult.Yes)
                            try
                            {
                                ProcessStartInfo process = new ProcessStartInfo();
                                Process proc = new Process();

                                process.UseShellExecute = true;
                                process.FileName = Path.Combine(Application.StartupPath, "Elledex.Printer.Installer.exe");
                                process.WindowStyle = ProcessWindowStyle.Normal;
                                // With UseShellExecute set to true, "runas" requests elevation,
                                // which the installer needs. If the user declines the UAC prompt,
                                // Process.Start throws, and the catch below shows that error.
                                process.Verb = "runas";

                                Process.Start(process);
                            }
                            catch (System.Exception exception1)
                            {
                                exception1.Show();
                            }
                    }
            }
            finally
            {
                // The COM printer object is released on every path, including after a failed
                // conversion.
                if (pdfPrinter != null)
                {
                    // ReleaseCom takes the reference by ref, so a local copy is passed.
                    PDFPrinterV3 printer = pdfPrinter;
                    OutlookExtension.ReleaseCom(ref printer);
                }
            }

            return destFileName;
        }

        /// <summary>
        /// Diese Methode führt alle Dokumente (als Array der Dokumentenpfade) zu einem PDF-Dokument zusammen, welches am Zielort docPathMergedPDF gespeichert wird.
        /// </summary>
        /// <param name="docPathMergedPDF">Der Speicherort des zusammengeführten PDF-Dokumentes.</param>
        /// <param name="files">Die zu konvertierenden Dokumente (als Array von Strings), welche alle Formate haben dürfen, die normalerweise unter Elledex.Server konvertierbar sind, also auch XLSX, DOCX, PPTX, etc.</param>
        /// <param name="doNotCopyFilesToDestDirAndShowError">OPTIONAL. False = Dokumente, die nicht konvertierbar sind, in den Ordner docPathMergedPDF kopieren. True (Standard) = Fehlermeldung anzeigen, wenn ein Dokument nicht konvertierbar ist und den Vorgang abbrechen.</param>
        /// <param name="doNotAddPageNumbers">OPTIONAL. Standardmäßig werden Seitenzahlen auf jeder Seite eingefügt.</param>
        /// <returns>Gibt im Erfolgsfall docPathMergedPDF zurück.</returns>
        public static string ConvertFilesToPDFAndMerge(string docPathMergedPDF, string[] files, bool doNotCopyFilesToDestDirAndShowError = true, bool doNotAddPageNumbers = false)
        {
            try
            {
                bool firstDoc = true;
                Func<string, string> toForwardSlashes = path => path.Replace("\\", "/");

                using (PdfDocumentProcessor processor = new PdfDocumentProcessor())
                {
                    foreach (string item in files)
                    {
                        // When errors are shown, the third argument is always true. Otherwise it
                        // is true only when the configured converter is PDFCreator, and false when
                        // the configuration is missing.
                        string pdfFile = Documents.ConvertFilesToPdf(item, false, doNotCopyFilesToDestDirAndShowError ? true : (Common.OIConfig?.Documents.DocPDFConvert == Config.DocumentConfig.DocPDFConvertTyp.PDFCreator));

                        // The PDFCreator fallback is tried only in show-error mode. In copy mode,
                        // unconvertible files go straight to the side folder.
                        if (pdfFile.IsEmptyOrWhiteSpace() && doNotCopyFilesToDestDirAndShowError)
                            pdfFile = ConvertFileToPDFAViaPdfCreator(item, GetTempFileName(".pdf"), true);

                        if (pdfFile.IsEmptyOrWhiteSpace())
                        {
                            // In show-error mode, a single unconvertible file aborts the whole
                            // merge and nothing is saved.
                            if (doNotCopyFilesToDestDirAndShowError)
                                return null;
                            else
                            {
                                FileInfo fi = new FileInfo(docPathMergedPDF);
                                // For example, C:\out\merged.pdf gives the folder C:\out\merged,
                                // which is next to the merged file and named after it.
                                DirectoryInfo di = new DirectoryInfo(Path.Combine(fi.DirectoryName, Path.GetFileNameWithoutExtension(fi.Name)));

                                if (File.Exists(item) && di != null)
                                {
                                    di.Create();
                                    // Backslashes become forward slashes before copying. File.Copy
                                    // throws if the file already exists, and the outer catch ends
                                    // the merge in that case.
                                    File.Copy(item, toForwardSlashes(Path.Combine(di.FullName, Path.GetFileName(item))));
                                }
                            }
                        }
                        else
                            if (firstDoc)
                            {
                                // firstDoc stays true until a load succeeds. If the first file is
                                // encrypted, the next readable one becomes the base document and
                                // the rest are appended.
                                try
                                {
                                    processor.LoadDocument(pdfFile);

                                    firstDoc = false;
                                }
                                catch (System.Exception exception)
                                {
                                    exception.Show($"Das Dokument '{item}' konnte nicht hinzugefügt werden und wird übersprungen.{"\r\n".Repeat(2)}Eventuell ist es verschlüsselt oder kennwortgeschützt.");
                                }
                            }
                            else
                            {
                                try
                                {
                                    processor.AppendDocument(pdfFile);
                                }
                                catch (System.Exception exception)
                                {
                                    exception.Show($"Das Dokument '{item}' konnte nicht hinzugefügt werden und wird übersprungen.{"\r\n".Repeat(2)}Eventuell ist es verschlüsselt oder kennwortgeschützt.");
                                }
                            }
                    }
                    
                    if (!doNotAddPageNumbers)
                    {
                        float pageWidth = 0;
                        // Numbering uses the final page count, so this must run after every
                        // document is loaded or appended.
                        for (int pageIndex = 0; pageIndex <= processor.Document.Pages.Count - 1; pageIndex++)
                        {
                            // Get a page's graphics.
                            PdfPage page = processor.Document.Pages[pageIndex];
                            using (PdfGraphics graphics = processor.CreateGraphics())
                            {
                                // Draw a string in the foreground.
                                using (System.Drawing.Font font = new Font("Arial", 10, FontStyle.Regular))
                                {
                                    // pageWidth is assigned but not used when the text is
                                    // positioned.
                                    pageWidth = (float)page.CropBox.TopRight.X;

                                    // Add page numbers.
                                    if (pageIndex < 9)
                                        graphics.DrawString($@"{pageIndex + 1} von {processor.Document.Pages.Count}", font, (SolidBrush)Brushes.Black, 5, 0);
                                    else
                                        graphics.DrawString($@"{pageIndex + 1} von {processor.Document.Pages.Count}", font, (SolidBrush)Brushes.Black, 0, 0); // für zweistellige


                                    // 72 DPI maps the drawing units to PDF points.
                                    graphics.AddToPageForeground(page, 72, 72);
                                }
                            }
                        }
                    }

                    // Save the updated document.
                    processor.SaveDocument(docPathMergedPDF);
                    // Close the document.
                    processor.CloseDocument();
                }

                // The path is returned after a successful save. If anything fails, null is
                // returned instead.
                return docPathMergedPDF;
            }
            catch (Exception exception)
            {
                exception.Save();
            }

            return null;
        }
        
        /// <summary>
        /// Diese Methode editiert die Metaeigenschaften des Dokuments (filepath) mit dem Titel und den Stichworten des Dokuments.
        /// </summary>
        /// <param name="filepath">Der Pfad des PDF-Dokuments, dessen Metaeigenschaften geändert werden sollen.</param>
        /// <param name="title">Der neue Titel des Dokuments.</param>
        /// <param name="keywords">OPTIONAL. Die neuen Stichworte des Dokuments.</param>
        /// <returns>Gibt im Erfolgsfall True zurück.</returns>
        public static object ChangePDFDocumentProperty(string filepath, string title, string keywords = null)
        {
            try
            {
                // The extension check ignores case. Files that are not PDFs return false without
                // any message.
                if (new FileInfo(filepath).Extension.ToLower() == ".pdf")
                {
                    using (PdfDocumentProcessor processor = new PdfDocumentProcessor())
                    {
                        processor.LoadDocument(filepath);
                        // The title is always overwritten, even with null or an empty string.
                        processor.Document.Title = title;

                        // Empty or whitespace keywords leave the existing keywords unchanged.
                        if (keywords.IsNotEmptyOrWhiteSpace())
                            processor.Document.Keywords = keywords;

                        // Save the updated document.
                        processor.SaveDocument(filepath);
                        // Close the document.
                        processor.CloseDocument();
                    }

                    // The return type is object, but the value is always a boolean.
                    return true;
                }
            }
            catch (System.Exception exception)
            {
                exception.Show("Die Dokumenteneigenschaften des Dokumentes konnten nicht geändert werden!");
            }

            return false;
        }

    }
}
