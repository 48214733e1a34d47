/*
 * Two static helpers of the Documents class with no shared state. One turns a user-property table
 * into a name-to-value dictionary, dropping rows with an empty name and keeping the first value
 * for each name. The other drives Word through COM interop to open a document and export it as a
 * PDF/A file. All of its COM objects are released in a finally block, whether or not the export
 * succeeded.
 */
using Elledex.Core;
using Elledex.Core.Items;
using System;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.Linq;
using System.Reflection;

namespace Elledex.Core
{
  public partial class Documents
  {
    /// <summary>
    /// Creates a dictionary of user properties from a UserPropertyDataTable.
    /// </summary>
    /// <param name="ups">The UserPropertyDataTable containing user properties.</param>
    /// <returns>A dictionary of user properties.</returns>
    public static Dictionary<string, object> CreatePropsUserProperties(dsUserProperties.UserPropertyDataTable ups)
    {
      // A null table gives back this empty dictionary rather than null, so callers can enumerate
      // the result without a null check.
      Dictionary<string, object> props = new Dictionary<string, object>();
      if (ups.IsNull())
      {
        return props;
      }
      try
      {
        // Rows whose Name equals the empty string are filtered out before anything is added.
        var tups = from up in ups where up.Name != "" select up;
        foreach (var up in tups)
        {
          // Duplicate names keep the first row's value, so Add cannot throw for a repeated key;
          // rows ("A", 1) then ("A", 2) give { A: 1 }.
          if (!props.ContainsKey(up.Name))
          {
            props.Add(up.Name, up.Value);
          }
        }
      }
      catch (Exception iex)
      {
        // The exception is only saved, and whatever entries were added before the failure are
        // still returned.
        iex.Save();
      }
      return props;
    }

    /// <summary>
    /// Converts a Word document to PDF/A format.
    /// </summary>
    /// <param name="docPath">The path of the Word document.</param>
    /// <param name="tmpPath">The path of the temporary PDF/A file.</param>
    /// <param name="showError">A boolean value indicating whether to show error messages or not. Default value is true.</param>
    /// <returns>A string representing the converted PDF/A file path.</returns>
    private static string ConvertWordToPDFA(string docPath, string tmpPath, bool showError = true)
    {
      // These are declared outside the try so the finally block can release whichever ones were
      // actually created.
      Microsoft.Office.Interop.Word.Application word = null;
      Microsoft.Office.Interop.Word.Document document = null;
      Microsoft.Office.Interop.Word.Documents documents = null;
      try
      {
        try
        {
          word = new Microsoft.Office.Interop.Word.Application();
        }
        catch (Exception iex)
        {
          // Creation is retried once; if this second attempt also throws, the outer catch handles
          // it and word stays null.
          word = new Microsoft.Office.Interop.Word.Application();
        }
        try
        {
          // The Documents collection is kept in its own variable so it can be released separately
          // from the document and the application.
          documents = word.Documents;
          document = documents.Open(
              FileName: docPath,
              ConfirmConversions: Missing.Value,
              ReadOnly: Missing.Value,
              AddToRecentFiles: Missing.Value,
              PasswordDocument: Missing.Value,
              PasswordTemplate: Missing.Value,
              Revert: Missing.Value,
              WritePasswordDocument: Missing.Value,
              WritePasswordTemplate: Missing.Value,
              Format: Missing.Value,
              Encoding: Missing.Value,
              Visible: Missing.Value,
              OpenAndRepair: Missing.Value,
              DocumentDirection: Missing.Value,
              NoEncodingDialog: Missing.Value,
              XMLTransform: Missing.Value);
        }
        catch (Exception ex)
        {
          // A failed open is retried once through the application; a second failure falls through
          // to the outer catch.
          document = word.Documents.Open(
              FileName: docPath,
              ConfirmConversions: Missing.Value,
              ReadOnly: Missing.Value,
              AddToRecentFiles: Missing.Value,
              PasswordDocument: Missing.Value,
              PasswordTemplate: Missing.Value,
              Revert: Missing.Value,
              WritePasswordDocument: Missing.Value,
              WritePasswordTemplate: Missing.Value,
              Format: Missing.Value,
              Encoding: Missing.Value,
              Visible: Missing.Value,
              OpenAndRepair: Missing.Value,
              DocumentDirection: Missing.Value,
              NoEncodingDialog: Missing.Value,
              XMLTransform: Missing.Value);
        }
        // The export runs only when a document was opened and the version check passes; otherwise
        // no file is written, yet tmpPath is still returned unchanged.
        if (document.IsNotNull() && Elledex.Core.Common.OutlookVersion >= Elledex.Core.Common.OutlookVersions.Outlook2007)
        {
          // UseISO19005_1 makes the output PDF/A-1. Document properties, structure tags and Word
          // bookmarks are kept, and fonts that are not available are drawn as bitmaps.
          document.ExportAsFixedFormat(
              OutputFileName: tmpPath,
              ExportFormat: Microsoft.Office.Interop.Word.WdExportFormat.wdExportFormatPDF,
              OpenAfterExport: false,
              OptimizeFor: Microsoft.Office.Interop.Word.WdExportOptimizeFor.wdExportOptimizeForPrint,
              Range: Microsoft.Office.Interop.Word.WdExportRange.wdExportAllDocument,
              From: 0,
              To: 0,
              Item: Microsoft.Office.Interop.Word.WdExportItem.wdExportDocumentContent,
              IncludeDocProps: true,
              KeepIRM: true,
              CreateBookmarks: Microsoft.Office.Interop.Word.WdExportCreateBookmarks.wdExportCreateWordBookmarks,
              DocStructureTags: true,
              BitmapMissingFonts: true,
              UseISO19005_1: true,
              FixedFormatExtClassPtr: Missing.Value);
        }
        // Failures while closing are swallowed so they cannot turn a finished export into an error
        // result.
        try
        {
          // The document is closed without saving, so the source file is left untouched.
          document.Close(
            SaveChanges: Microsoft.Office.Interop.Word.WdSaveOptions.wdDoNotSaveChanges,
            OriginalFormat: Missing.Value,
            RouteDocument: Missing.Value);
        }
        catch (Exception ex)
        {
        }
      }
      catch (Exception iex)
      {
        if (showError)
        {
          iex.Show();
        }
        // On failure the method returns an empty string, which callers can test to detect that no
        // PDF was produced.
        tmpPath = "";
      }
      finally
      {
        // The document, then the collection, then the application are released, with comObject
        // reused as the ref slot for each one.
        object comObject = document;
        OutlookExtension.ReleaseComObject(ref comObject);
        comObject = documents;
        OutlookExtension.ReleaseComObject(ref comObject);
        // Quit errors are swallowed so the final release of the application still runs.
        try
        {
          if (word.IsNotNull())
          {
            word.Quit(
              SaveChanges: Microsoft.Office.Interop.Word.WdSaveOptions.wdDoNotSaveChanges,
              OriginalFormat: Missing.Value,
              RouteDocument: Missing.Value);
          }
        }
        catch (Exception ex)
        {
        }
        comObject = word;
        OutlookExtension.ReleaseComObject(ref comObject);
      }
      return tmpPath;
    }
  }
}
