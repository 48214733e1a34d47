/*
 * Strips a leading piece of text from a string and reports a maximum file path length. For RTF
 * input, ReplaceTextAtBeginingInRTFText writes the text to a temporary .rtf file, has Word delete
 * one match, saves, and reads the file back. Plain text has the prefix cut off directly. COM
 * references and the temporary file are released in a finally block whether or not the edit
 * succeeds.
 */
#region "Imports"

using Elledex.Enums;
using Microsoft.Office.Interop.Word;
using Microsoft.VisualBasic;
using System;
using System.DirectoryServices.ActiveDirectory;
using System.Drawing.Printing;
using System.IO;
using System.IO.Ports;
using System.Linq;
using System.Reactive.Concurrency;
using System.Reactive.Linq;
using System.Reactive.Threading.Tasks;
using System.Runtime.CompilerServices;
using System.Runtime.ConstrainedExecution;
using System.Security.Cryptography;
using System.Security.Policy;
using System.Windows.Forms;
using System.Xml.Schema;
using Path = System.IO.Path;

#endregion
namespace Elledex.Core
{
    public partial class Documents
    {
        public static string ReplaceTextAtBeginingInRTFText(string rtfTxt, string replacementTxt)
        {
            
        Microsoft.Office.Interop.Word.Range wRange = default;

            try
            {
                // Null, empty or whitespace replacement text returns the input untouched, before
                // any file or Word work starts.
                if (replacementTxt.IsEmptyOrWhiteSpace())
                {
                    return rtfTxt;
                }

                string strTmpFile = "";
                Microsoft.Office.Interop.Word.Application wApp = null;
                Microsoft.Office.Interop.Word.Document oDoc = null;

                try
                {

                    // Only text containing an RTF header goes through Word. A null rtfTxt skips
                    // this branch, fails on StartsWith below, is logged by the inner catch, and
                    // null is returned.
                    if (rtfTxt?.Contains("{\\rtf")== true )
                    {
                        strTmpFile = Path.ChangeExtension(Path.GetTempFileName(), ".rtf");
                        File.WriteAllText(strTmpFile, rtfTxt);
                        oDoc = OfficeExtension.GetWordDocument(strTmpFile);
                        wApp = oDoc.Application;
                        wApp.Visible = false;
                        // The search runs on the Word application's current selection, with an
                        // empty replacement, so the first match found is deleted.
                        Microsoft.Office.Interop.Word.Find fr = wApp.Selection.Find;
                        fr.Text = replacementTxt;
                        fr.Replacement.Text = "";
                        // wdReplaceOne limits the edit to a single occurrence even if the text
                        // appears several times.
                        fr.Execute(Replace: WdReplace.wdReplaceOne);
                        if (fr.Found)
                        {
                            fr.Replacement.Text = replacementTxt;
                        }
                        oDoc.Save();
                        oDoc.Close();
                        return File.ReadAllText(strTmpFile);
                    }
                    else if (rtfTxt.StartsWith(replacementTxt))
                    {
                        // Plain text example: "ABCtext" with prefix "ABC" returns "text".
                        return rtfTxt.Substring(replacementTxt.Length);
                    }
                }
                catch (Exception exc)
                {
                    // Errors are logged, not rethrown, so the caller gets the original rtfTxt
                    // back.
                    MiscellaneousExtension.Save(exc, "");
                }
                finally
                {
                    object comObject = wRange;
                    OutlookExtension.ReleaseComObject(ref comObject);
                    comObject = oDoc;
                    OutlookExtension.ReleaseComObject(ref comObject);
                    comObject = wApp;
                    OutlookExtension.ReleaseComObject(ref comObject);

                    // Delete errors are swallowed. On the plain-text path strTmpFile is still "",
                    // so this call fails quietly.
                    try
                    {
                        File.Delete(strTmpFile);
                    }
                    catch (Exception exc)
                    { }
                }

                return rtfTxt;
            }
            catch (Exception ex)
            {
                throw;
            }
        }

        public static int GetMaxFilePathLenth(string strDocPath)
        {
            try
            {
                // 256 minus 45 reserved gives 211. The SharePoint branch assigns the same value,
                // so every path returns 211.
                int reserved = 45;
                int result = 256 - reserved;
                try
                {
                    if (strDocPath?.ToLower().Contains("sharepoint.com")== true)
                    {
                        result = 256 - reserved;
                    }
                }
                catch (Exception exc)
                { }

                return result;

            }
            catch (Exception exc)
            {
                throw;
            }
        }
    }
}
