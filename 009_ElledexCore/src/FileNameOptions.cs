/*
 * Rebuilds file-naming options for documents, either by refreshing an existing options object for
 * the next file from a template path or by recovering options from a stored file's folder path and
 * its activity. Both paths fill Template, DocumentSubject and TemplatePath, then call
 * CreateFileName last, so the generated name sees every value set before it. Folder segments are
 * mapped onto the numbered index slots that the configuration marks as document-path parts.
 */
using System;
using Elledex.Core.Items;
using System.IO;
using Microsoft.VisualBasic;
using PostSharp.Patterns.Diagnostics;

namespace Elledex.Core
{
    public partial class Documents
    {
        public partial class FileNameOptions
        {
            /// <summary>
            /// Mutates the passed instance and returns that same object, so callers share the
            /// updated state.
            /// </summary>
            public static FileNameOptions UpdateForNextFile(FileNameOptions options, string templatepath, string documentSubject = null, DateTime entryDateForFileName = default)
            {
                options.Template = Path.GetFileNameWithoutExtension(templatepath);
                // Überschreibung des Dokumentbetreffs falls Dokumententest bestimmt
                if (documentSubject.IsNotEmptyOrWhiteSpace())
                {
                    options.DocumentSubject = documentSubject;
                }

                // Nutzung übergebenes Datum
                if (entryDateForFileName.IsNotNull() && entryDateForFileName.Year.IsBetween(2000, 3000))
                {
                    options.EntryDate = entryDateForFileName.ToString(Common.OIConfig.Documents.DatumFormat);
                }
                else
                {
                    options.EntryDate = DateAndTime.Now.ToString(Common.OIConfig.Documents.DatumFormat);
                }

                options.TemplatePath = templatepath;
                // Runs only after Template, EntryDate and TemplatePath are assigned, because the
                // name is built from them.
                options.FileName = options.CreateFileName();
                // Falls in den Optionen bestimmt, wird der Dateiname als Dokumentbetreff benutzt
                if (documentSubject.IsEmptyOrWhiteSpace() && Common.OIConfig.Documents.UseDocNameForDocSubject)
                {
                    options.DocumentSubject = options.FileName;
                }

                return options;
            }

            /// <summary>
            /// Activity and its ContactItem are dereferenced, so a null for either throws.
            /// </summary>
            public static FileNameOptions GetOldOptionsFromFile(string filePath, ActivityItem activity, string documentSubject = null)
            {
                var options = new FileNameOptions(Common.OIConfig.Documents.DocNameConfigValues);
                options.Subject = activity.Subject;
                options.OITaskID = activity.OITaskID;
                options.CompanyName = activity.ContactItem.CompanyName;
                options.LastName = activity.ContactItem.LastName;
                // With root "C:\Docs\" and path "C:\Docs\A\B\Letter.docx", this leaves
                // "A\B\.docx", split into "A", "B" and ".docx".
                string removeduplFileName = filePath.Replace(Path.GetFileNameWithoutExtension(filePath), "").Replace(Common.OIConfig.Documents.RootPath, "");
                int ind = 0;
                foreach (string s in removeduplFileName.Split('\\'))
                {
                    // The segment at position ind goes to the first active slot numbered above
                    // ind; with all six active, segment 0 fills Index1 and segment 1 fills Index2.
                    int next = GetNextActiveIndex(ind);
                    switch (next)
                    {
                        case 1:
                            options.Index1 = s;
                            break;
                        case 2:
                            options.Index2 = s;
                            break;
                        case 3:
                            options.Index3 = s;
                            break;
                        case 4:
                            options.Index4 = s;
                            break;
                        case 5:
                            options.Index5 = s;
                            break;
                        case 6:
                            options.Index6 = s;
                            break;
                    }

                    ind = ind + 1;
                }

                options.Template = Path.GetFileNameWithoutExtension(filePath);
                if (documentSubject == null || string.IsNullOrWhiteSpace(documentSubject))
                {
                    options.DocumentSubject = activity.Subject;
                }
                else
                {
                    options.DocumentSubject = documentSubject;
                }

                options.TemplatePath = filePath;
                options.FileName = options.CreateFileName();
                return options;
            }

            /// <summary>
            /// Scans slots currIndex+1 through 6, reading config entry i-1, so the Index list needs
            /// at least six entries.
            /// </summary>
            private static int GetNextActiveIndex(int currIndex)
            {
                for (var i = currIndex + 1;
                     i <= 6;
                     ++i)
                {
                    if (Common.OIConfig.Documents.Index[i - 1].IsDocPath)
                    {
                        return i;
                    }
                }
                // No active slot remains; -1 matches no case above, so the segment is dropped.
                return -1;
            }
        }
    }
}
