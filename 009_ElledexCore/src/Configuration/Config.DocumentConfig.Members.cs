using System.Collections.Generic;
using System.Linq;

namespace Elledex.Core.Configuration;

public partial class Config
{
    /// <summary>
    /// Where documents are filed and how their folders and names are built: the root and template
    /// folders, the six activity index fields, which parts make a path or a file name.
    /// </summary>
    public partial class DocumentConfig
    {
        public string RootPath { get; set; } = "";
        public string TemplatePath { get; set; } = "";
        public string Betreff { get; set; } = "";
        /// <summary>The six index fields of an activity; an empty name leaves the field unused.</summary>
        public List<IndexConfig> Index { get; set; } = Enumerable.Range(1, 6).Select(i => new IndexConfig { Index = i, Name = "" }).ToList();
        public IndexIsValues IndexIs { get; set; }
        /// <summary>The index field that holds the company name (0: none).</summary>
        public int IndexIsFirma { get; set; }
        /// <summary>Folder levels of the document path that the contact id, activity id and subject take (0: none).</summary>
        public int OIContactIDIsPath { get; set; }
        public int OITaskIDIsPath { get; set; }
        public int SubjectIsPath { get; set; }
        public DocNameConfig DocNameConfigValues { get; set; } = new DocNameConfig();
        public string DatumFormat { get; set; } = "yyyy-MM-dd";
        public bool DocLenAutoCut { get; set; }
        public bool DocIndexShowDialog { get; set; }
        public bool AllowSpaceInDocPath { get; set; } = true;
        public bool UseDocNameForDocSubject { get; set; }
        public bool SharePointReplaceUnd { get; set; }
        public bool MailSubjectStartsWithID { get; set; }
        public bool MailSubjectStartWithSubject { get; set; }
        public string MailSubjectIndexSplitter { get; set; } = "";
        public bool Linux { get; set; }
        public DocPDFConvertTyp DocPDFConvert { get; set; }
        public SaveFormatDecryptedMessage SaveFormatDecryptedMSG { get; set; }

        /// <summary>One of the six activity index fields.</summary>
        public partial class IndexConfig
        {
            public int Index { get; set; }
            public string Name { get; set; } = "";
            public bool IsDocPath { get; set; }
            public bool IsNotBlank { get; set; }
            public bool InUse => !string.IsNullOrEmpty(Name);
            /// <summary>The index's column in the index store (Index1 to Index6).</summary>
            public string Field => "Index" + Index;
            /// <summary>The index's label (its name).</summary>
            public string Text => Name;

            /// <summary>The activity's value in this index field.</summary>
            public string GetIndexValue(Items.ActivityItem activity)
            {
                switch (Index)
                {
                    case 1: return activity.Index.Index1;
                    case 2: return activity.Index.Index2;
                    case 3: return activity.Index.Index3;
                    case 4: return activity.Index.Index4;
                    case 5: return activity.Index.Index5;
                    case 6: return activity.Index.Index6;
                    default: return null;
                }
            }
        }

        /// <summary>The place of each part in a document's file name (0: not in the name).</summary>
        public partial class DocNameConfig
        {
            private int _EntryDate;
            public int Firma { get; set; }
            public int Datum { get; set; }
            public int Index1 { get; set; }
            public int Index2 { get; set; }
            public int Index3 { get; set; }
            public int Index4 { get; set; }
            public int Index5 { get; set; }
            public int Index6 { get; set; }
            public int Lastname { get; set; }
            public int Subject { get; set; }
            public int Vorlage { get; set; }
            public int SubjectDocument { get; set; }
            public int OITaskID { get; set; }
        }
    }
}
