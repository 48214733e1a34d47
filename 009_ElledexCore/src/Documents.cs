/*
 * Builds Word mail-merge documents. The merge source workbook is copied beside the target document
 * under a unique .xls name, and the original is deleted where possible. The Word document created
 * from the template is then linked to that copy and saved, with the main document type chosen from
 * keywords in the template's file name. The activity overload also records the copied workbook and
 * the document as outgoing entries on the activity and brings Word to the front. Exceptions in
 * either overload are passed to Common.ShowError instead of propagating.
 */
using System;
using System.Collections.Generic;
using Elledex.Core;
using PostSharp.Patterns.Diagnostics;
using Word = Microsoft.Office.Interop.Word;

namespace Elledex.Core
{
    public partial class Documents
    {
        [Log]
        public static void CreateSerienDokument(string docPath, MailMergeOptions mailMergeOptions)
        {
            try
            {
                string iniFile;
                string dataSource;

                // Für Excel dasselbe Verzeichnis
                iniFile = System.IO.Path.ChangeExtension(docPath, ".xls");
                // File.Copy without an overwrite flag throws if the target exists, so the copy
                // goes to whatever path GetUniqueFilePath returns.
                iniFile = GetUniqueFilePath(iniFile);

                // Excel-Dokument erzeugen
                dataSource = mailMergeOptions.SourcePath;
                System.IO.File.Copy(dataSource,iniFile);
                try
                {
                    // Failures here are swallowed because the merge only uses the copy; a locked
                    // original simply stays where it is.
                    System.IO.File.Delete(dataSource);
                }
                catch (Exception ex)
                {
                }
                // From here on, dataSource names the copy, so the document links to the workbook
                // beside it and not to the original path.
                dataSource = iniFile; // Excel


                Word.Document doc;
                Dictionary<string, object> props = CreatePropsAbsender(Common.BenutzerAbs, true);
                doc = GetWordDocument(mailMergeOptions.TemplatePath, docPath, props, true);
                // Reads every row of the sheet named "Tabelle1". LinkToSource makes Word rerun
                // this query each time the main document is opened, so later edits to the workbook
                // show up in the merge.
                doc.MailMerge.OpenDataSource(Name: dataSource, LinkToSource: true, Connection: "Tabelle1", SQLStatement: "SELECT * FROM `Tabelle1$`", SQLStatement1: ""); // Datasource
                // wdToggle flips the current field-code display rather than setting a fixed state.
                doc.MailMerge.ViewMailMergeFieldCodes = (int)Word.WdConstants.wdToggle;
                doc.MailMerge.MainDocumentType = GetMailMergeMainDocType(mailMergeOptions.TemplatePath);
                // An e-mail merge needs the column that holds recipient addresses, and it is
                // expected to be named "E-Mail".
                if (doc.MailMerge.MainDocumentType == Word.WdMailMergeMainDocType.wdEMail)
                {
                    doc.MailMerge.MailAddressFieldName = "E-Mail";
                }
                doc.Save();
            }
            catch (Exception ex)
            {
                Common.ShowError(ex,true);
            }
        }
        /// <summary>
        /// Returns true only after the document is saved, both entries are added and Word is
        /// activated. Returns false if GetWordDocument yields null or any step throws.
        /// </summary>
        [Log]
        public static bool CreateSerienDokument(Elledex.Core.Items.ActivityItem activity, MailMergeOptions mailMergeOptions, FileNameOptions options)
        {
            try
            {
                Dictionary<string, object> props = CreateDocumentPropList(activity, options);
                string docPath = CreateDocumentPath(activity, options);
                string template = mailMergeOptions.TemplatePath;
                string iniFile;
                string dataSource;

                // Für Excel dasselbe Verzeichnis
                iniFile = System.IO.Path.ChangeExtension(docPath, ".xls");
                iniFile = GetUniqueFilePath(iniFile);

                // Excel-Dokument erzeugen
                dataSource = mailMergeOptions.SourcePath;
                System.IO.File.Copy(dataSource, iniFile);
                try
                {
                    System.IO.File.Delete(dataSource);
                }
                catch (Exception ex)
                {
                }
                dataSource = iniFile; // Excel


                Word.Document doc;
                doc = GetWordDocument(template, docPath, props, true);
                if (doc.IsNull()) return false;
                doc.MailMerge.OpenDataSource(Name: dataSource, LinkToSource: true, Connection: "Tabelle1", SQLStatement: "SELECT * FROM `Tabelle1$`", SQLStatement1: ""); // Datasource
                doc.MailMerge.ViewMailMergeFieldCodes = (int)Word.WdConstants.wdToggle;
                doc.MailMerge.MainDocumentType = GetMailMergeMainDocType(template);
                if (doc.MailMerge.MainDocumentType == Word.WdMailMergeMainDocType.wdEMail)
                {
                    doc.MailMerge.MailAddressFieldName = "E-Mail";
                }
                doc.Save();
                string subject = "";
                // Example: an empty DocumentSubject uses the template name with its extension,
                // such as "Etiketten.dotx". A subject equal to the activity's subject turns
                // "Brief_an_Kunden.docx" into "Brief an Kunden". Any other subject is used as
                // given.
                if (StringExtensions.IsEmpty(options.DocumentSubject))
                {
                    subject = System.IO.Path.GetFileName(template);
                }
                else if (activity.Subject == options.DocumentSubject)
                {
                    subject = System.IO.Path.GetFileNameWithoutExtension(docPath).Replace("_", " ");
                }
                else
                {
                    subject = options.DocumentSubject;
                }

                // Both entries share the subject, user, time and contact. This first one points at
                // the copied workbook, and the second at the merged document.
                Elledex.Core.Items.ActivityEntry newEntry = activity.ActivityEntries.AddNewDocument(Elledex.Core.Items.ActivityEntry.ActivityEntryDirectionType.Outgoing, dataSource);
                newEntry.CreationTime = DateTime.Now;
                newEntry.User = Common.Benutzer;
                newEntry.Subject = subject;
                newEntry.OIContactID = activity.ContactItem.OIContactID;

                Elledex.Core.Items.ActivityEntry aeDoc = activity.ActivityEntries.AddNewDocument(Elledex.Core.Items.ActivityEntry.ActivityEntryDirectionType.Outgoing, docPath);
                aeDoc.CreationTime = DateTime.Now;
                aeDoc.User = Common.Benutzer;
                aeDoc.Subject = subject;
                aeDoc.OIContactID = activity.ContactItem.OIContactID;

                ActivateDocument("winword");
                return true;
            }
            catch (Exception ex)
            {
                Common.ShowError(ex, true);
            }
            return false;
        }

        [Log]
        private static Word.WdMailMergeMainDocType GetMailMergeMainDocType(string templatePath)
        {
            string fileName = System.IO.Path.GetFileName(templatePath);
            // The checks run in order and the first match wins, ignoring case under the current
            // culture. For example, "Mailliste.dotx" contains both "mail" and "liste" and yields
            // wdEMail. A name matching none of the keywords becomes a form letter.
            if (fileName.Contains("mail",StringComparison.CurrentCultureIgnoreCase))
            {
                return Word.WdMailMergeMainDocType.wdEMail;
            }
            else if (fileName.Contains("liste",StringComparison.CurrentCultureIgnoreCase))
            {
                return Word.WdMailMergeMainDocType.wdCatalog;
            }
            else if (fileName.Contains("etikett",StringComparison.CurrentCultureIgnoreCase))
            {
                return Word.WdMailMergeMainDocType.wdMailingLabels;
            }
            else if (fileName.Contains("umschl",StringComparison.CurrentCultureIgnoreCase))
            {
                return Word.WdMailMergeMainDocType.wdEnvelopes;
            }
            return Word.WdMailMergeMainDocType.wdFormLetters;
        }


    }
}
