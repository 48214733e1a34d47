/*
 * Chooses a PDF converter from the file's lowercased extension and the configured conversion way,
 * and hands it the source path and a new temp .pdf path. The extension picks the family (text and
 * Word, spreadsheet, presentation, mail); the configured way picks the engine only for the Word
 * and Excel families and for unknown kinds.
 */
using System.IO;
using Elledex.Core.Configuration;

namespace Elledex.Core
{
    public partial class Documents
    {
        /// <summary>
        /// A file as PDF in the temp folder, through the converter for its kind and the configured
        /// way (Documents.DocPDFConvert: DevExpress, Office or PDFCreator); a PDF is returned as it
        /// is. "" when the kind has no converter or the conversion fails.
        /// </summary>
        public static string ConvertFilesToPdf(string docPath, bool toPDFA = false, bool showError = true)
        {
            // The temp name is taken before the extension is checked, so one is also produced for
            // a ".pdf" input that returns early.
            string tmpPath = GetTempFileName(".pdf");
            // Without a loaded configuration the DevExpress route is used.
            var convertTyp = Common.OIConfig?.Documents.DocPDFConvert ?? Config.DocumentConfig.DocPDFConvertTyp.Devex;
            string result;
            switch (Path.GetExtension(docPath).ToLower())
            {
                case ".pdf":
                    // The caller gets the source path back, not a temp copy.
                    return docPath;
                case ".doc":
                case ".docx":
                case ".docm":
                case ".dot":
                case ".dotx":
                case ".dotm":
                case ".rtf":
                case ".txt":
                case ".htm":
                case ".html":
                    // PDFCreator is tested first and Office second; any other configured value
                    // falls to DevExpress, the only route here that receives toPDFA.
                    result = convertTyp == Config.DocumentConfig.DocPDFConvertTyp.PDFCreator ? ConvertFileToPDFAViaPdfCreator(docPath, tmpPath, showError)
                        : convertTyp == Config.DocumentConfig.DocPDFConvertTyp.Office ? ConvertWordToPDFA(docPath, tmpPath, showError)
                        : ConvertWordToPdfDevex(docPath, tmpPath, toPDFA, showError);
                    break;
                case ".xls":
                case ".xlsx":
                case ".xlsm":
                case ".xlt":
                case ".xltx":
                case ".csv":
                    result = convertTyp == Config.DocumentConfig.DocPDFConvertTyp.PDFCreator ? ConvertFileToPDFAViaPdfCreator(docPath, tmpPath, showError)
                        : convertTyp == Config.DocumentConfig.DocPDFConvertTyp.Office ? ConvertExcelToPDFA(docPath, tmpPath, showError)
                        : ConvertExcelToPdfDevexx(docPath, tmpPath, toPDFA, showError);
                    break;
                case ".ppt":
                case ".pptx":
                    // PowerPoint files ignore the configured way and toPDFA.
                    result = ConvertPowepointToPdf(docPath, tmpPath, showError);
                    break;
                case ".msg":
                    result = ConvertMSGToPdf(docPath, tmpPath, toPDFA, showError);
                    break;
                default:
                    // Unknown extensions, including a path with no extension, convert only through
                    // PDFCreator.
                    result = convertTyp == Config.DocumentConfig.DocPDFConvertTyp.PDFCreator ? ConvertFileToPDFAViaPdfCreator(docPath, tmpPath, showError) : "";
                    break;
            }
            // A null converter result becomes "".
            return result ?? "";
        }
    }
}
