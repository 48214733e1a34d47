/*
 * Updates custom document properties in Word and Excel files, and adds plain text to the start of
 * RTF content, by driving Office through COM interop. The single-property method wraps its pair in
 * a dictionary and hands it to the multi-property method. That method picks Word or Excel by file
 * extension, saves and closes the file, then releases the COM objects in finally. The RTF method
 * writes the text to a temporary .rtf file, edits it in Word, reads the saved file back and
 * deletes it.
 */
using System;
using System.Collections.Generic;


namespace Elledex.Core
{
   public partial class Documents
   {

      /// <summary>
      /// Wraps the one name/value pair in a new dictionary so the Word/Excel logic below handles
      /// it, and returns that method's result.
      /// </summary>
      public static bool ChangeOfficeDocumentProperty(string filePath, string propName, object propValue)
      {
         Dictionary<string, object> myDict;

         myDict = new Dictionary<string, object>();
         myDict.Add(propName, propValue);

         return ChangeOfficeDocumentProperties(filePath, myDict);
      }


      public static bool ChangeOfficeDocumentProperties(string filePath, Dictionary<string, object> props)
      {
         Microsoft.Office.Interop.Word.Document myWordDoc = null;
         Microsoft.Office.Interop.Excel.Workbook myWorkbook = null;

         try
         {
            // The extension decides which application opens the file; a file matching neither list
            // is left untouched and still yields true.
            if (filePath.IsExtensionAny(".DOC", ".DOCX", ".DOCM", ".RTF"))
            {
               myWordDoc = filePath.GetWordDocument();
               myWordDoc.SetCustomDocumentProperties(props, true);
               myWordDoc.Save();
               ((Microsoft.Office.Interop.Word._Document)myWordDoc).Close(System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value);
            }
            else
            if (filePath.IsExtensionAny(".XLS", ".XLSM", ".XLSX"))
            {
               myWorkbook = filePath.GetExcelWorkbook();
               myWorkbook.SetCustomDocumentProperties(props);
               myWorkbook.Save();

               ((Microsoft.Office.Interop.Excel._Workbook)myWorkbook).Close(System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value);
            }

            return true;
         }
         catch (Exception exc)
         {
            // On the machine with this name, failures are only saved and reported as success;
            // elsewhere the user sees the message and false is returned.
            if (Environment.MachineName == "VMWIN10-VS2015")
            {
               exc.Save();
               return true;
            }
            else
            {
               exc.Show("Die Dokumenteneigenschaften des Dokumentes konnten nicht geändert werden!");
               return false;
            }
         }
         finally
         {
            // At most one branch assigns a reference, so at least one of the two is still null
            // when it is released here.
            object comObject = myWordDoc;
            OutlookExtension.ReleaseComObject(ref comObject);
            comObject = myWorkbook;
            OutlookExtension.ReleaseComObject(ref comObject);
         }
      }


      public static string AddTextToRTFText(string rtfTxt, string txtToAddAtBeginning)
      {
         Microsoft.Office.Interop.Word.Range myWordRange = null;

         string myTempFilePath = string.Empty;
         Microsoft.Office.Interop.Word.Application myWord = null;
         Microsoft.Office.Interop.Word.Document myDoc = null;

         try
         {
            // Only text containing an RTF header goes through Word; anything else is simply
            // concatenated, e.g. a prefix "Note: " with a null rtfTxt returns "Note: ".
            if (rtfTxt != null && rtfTxt.Contains(@"{\rtf"))
            {
               // GetTempFileName creates an empty .tmp file, while ChangeExtension only builds a
               // new path; the .rtf file is created by the write below, and only that path is
               // deleted in finally.
               myTempFilePath = System.IO.Path.ChangeExtension(System.IO.Path.GetTempFileName(), ".rtf");

               System.IO.File.WriteAllText(myTempFilePath, rtfTxt);

               myDoc = myTempFilePath.GetWordDocument();
               myWord = myDoc.Application;
               myWord.Visible = false;

               // A Range with both bounds missing spans the whole document, so InsertBefore puts
               // the text at its very start.
               myWordRange = ((Microsoft.Office.Interop.Word._Document)myDoc).Range(System.Reflection.Missing.Value, System.Reflection.Missing.Value);

               myWordRange.InsertBefore(txtToAddAtBeginning);
               myDoc.Save();

               ((Microsoft.Office.Interop.Word._Document)myDoc).Close(System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value);

               // Word has saved the edit back to the temp file, so reading it returns the modified
               // RTF.
               return System.IO.File.ReadAllText(myTempFilePath);
            }
            else
            {
               return txtToAddAtBeginning + rtfTxt;
            }
         }
         catch (Exception exc)
         {
            // On any failure the input is returned unchanged rather than lost.
            exc.Save();
            return rtfTxt;
         }
         finally
         {
            // The range, document and application are released in that order, innermost object
            // first.
            object comObject = myWordRange;
            OutlookExtension.ReleaseComObject(ref comObject);
            comObject = myDoc;
            OutlookExtension.ReleaseComObject(ref comObject);
            comObject = myWord;
            OutlookExtension.ReleaseComObject(ref comObject);

            // Delete errors are swallowed so cleanup never replaces the return value; when the RTF
            // branch is skipped the path is empty and File.Delete throws here.
            try
            {
               System.IO.File.Delete(myTempFilePath);
            }
            catch (Exception)
            {
            }
         }
      }
   }
}
