using System;
using System.IO;
using System.Linq;
using Elledex.Core.Configuration;
using Elledex.Core.Items;

namespace Elledex.Core
{
    public partial class Documents
    {
        /// <summary>
        /// The parts of a filed document's name (company, date, indexes, last name, subjects, template,
        /// activity id) and where it goes; the configured places (DocNameConfig, 0: left out) order
        /// the parts of the file name.
        /// </summary>
        public partial class FileNameOptions
        {
            private readonly Config.DocumentConfig.DocNameConfig nameConfig;

            public FileNameOptions() : this(Common.OIConfig?.Documents?.DocNameConfigValues) { }

            public FileNameOptions(Config.DocumentConfig.DocNameConfig nameConfig)
            {
                this.nameConfig = nameConfig ?? new Config.DocumentConfig.DocNameConfig();
            }

            public string CompanyName { get; set; } = "";
            public string LastName { get; set; } = "";
            public string Subject { get; set; } = "";
            public string OITaskID { get; set; } = "";
            public string EntryDate { get; set; } = "";
            public string Index1 { get; set; } = "";
            public string Index2 { get; set; } = "";
            public string Index3 { get; set; } = "";
            public string Index4 { get; set; } = "";
            public string Index5 { get; set; } = "";
            public string Index6 { get; set; } = "";
            /// <summary>The template's name (or a mail's subject).</summary>
            public string Template { get; set; } = "";
            public string TemplatePath { get; set; } = "";
            public string DocumentSubject { get; set; } = "";
            public string FileName { get; set; } = "";
            /// <summary>The folder below the activity's document folder the file goes into.</summary>
            public string RelativeDocFolder { get; set; } = "";
            /// <summary>The same for the decrypted copy of an encrypted mail.</summary>
            public string RelativeDecryptedDocFolder { get; set; } = "";
            /// <summary>The activity entry whose file is copied into the new document.</summary>
            public ActivityEntry EntryToCopy { get; set; }

            /// <summary>The file name: the parts with a place, in the order of their places, joined by '_', invalid characters replaced, with the template's extension.</summary>
            public string CreateFileName()
            {
                var c = nameConfig;
                var parts = new[]
                {
                    (c.Firma, CompanyName), (c.Datum > 0 ? c.Datum : c.EntryDate, EntryDate),
                    (c.Index1, Index1), (c.Index2, Index2), (c.Index3, Index3), (c.Index4, Index4), (c.Index5, Index5), (c.Index6, Index6),
                    (c.Lastname, LastName), (c.Subject, Subject), (c.Vorlage, Template), (c.SubjectDocument, DocumentSubject), (c.OITaskID, OITaskID)
                };
                string name = string.Join("_", parts.Where(p => p.Item1 > 0 && !string.IsNullOrWhiteSpace(p.Item2)).OrderBy(p => p.Item1).Select(p => p.Item2.Trim()));
                name = string.Concat(name.Select(ch => Path.GetInvalidFileNameChars().Contains(ch) ? '_' : ch));
                return name + Path.GetExtension(TemplatePath ?? "");
            }

            /// <summary>The options for a new document of the activity from a template, dated entryDate.</summary>
            public static FileNameOptions Create(ActivityItem activity, DateTime entryDate, string templatePath = "", string documentSubject = null)
            {
                var options = new FileNameOptions
                {
                    Subject = activity.Subject ?? "",
                    OITaskID = activity.OITaskID ?? "",
                    CompanyName = activity.ContactItem?.CompanyName ?? "",
                    LastName = activity.ContactItem?.LastName ?? ""
                };
                return UpdateForNextFile(options, templatePath ?? "", documentSubject, entryDate);
            }

            /// <summary>The options for filing a mail with the activity: dated when it was sent or received, named after its subject.</summary>
            public static FileNameOptions Create(ActivityItem activity, MailItem mail)
            {
                var options = Create(activity, mail.IsOutgoing ? mail.SendDate : mail.RecieveDate, mail.Path ?? "", mail.Subject);
                options.Template = mail.Subject ?? "";
                options.FileName = options.CreateFileName();
                return options;
            }
        }
    }
}
