/*
 * Lists the file-name parts a DocNameConfig can place, each with a German caption and its
 * configured place, and sorts them for display. GetFileNamePartsSorted reads the places from the
 * nameConfig field set by the constructors, which is the same configuration CreateFileName uses to
 * build names. Datum and EntryDate are listed as separate parts, while CreateFileName uses
 * EntryDate's place only when Datum's is 0 or less.
 */
using System.Collections.Generic;
using System.Linq;

namespace Elledex.Core
{
    public partial class Documents
    {
        public partial class FileNameOptions
        {
            /// <summary>The parts of a file name, one per place of DocNameConfig.</summary>
            public enum NameParts { Firma, Datum, Index1, Index2, Index3, Index4, Index5, Index6, Nachname, Subject, Vorlage, SubjectDocument, OITaskID, EntryDate }

            /// <summary>A part of the file name with its caption and its place (0: left out).</summary>
            public class FileNamePart
            {
                public NameParts Name { get; set; }
                public string Caption { get; set; }
                /// <summary>
                /// Taken straight from the configuration; CreateFileName includes a part only when
                /// this is above 0, so negative places are left out as well.
                /// </summary>
                public int Position { get; set; }
                /// <summary>
                /// Returns the caption, so a control that shows items by ToString shows "Betreff"
                /// rather than the enum name.
                /// </summary>
                public override string ToString() => Caption;
            }

            /// <summary>All parts: those in the name by their place, then the parts left out (017's editor lists them so).</summary>
            public ICollection<FileNamePart> GetFileNamePartsSorted()
            {
                // The constructor replaces a null configuration with a new DocNameConfig, so this
                // is never null.
                var c = nameConfig;
                var parts = new List<FileNamePart>
                {
                    new FileNamePart { Name = NameParts.Firma, Caption = "Firma", Position = c.Firma },
                    new FileNamePart { Name = NameParts.Datum, Caption = "Datum", Position = c.Datum },
                    new FileNamePart { Name = NameParts.Index1, Caption = "Index1", Position = c.Index1 },
                    new FileNamePart { Name = NameParts.Index2, Caption = "Index2", Position = c.Index2 },
                    new FileNamePart { Name = NameParts.Index3, Caption = "Index3", Position = c.Index3 },
                    new FileNamePart { Name = NameParts.Index4, Caption = "Index4", Position = c.Index4 },
                    new FileNamePart { Name = NameParts.Index5, Caption = "Index5", Position = c.Index5 },
                    new FileNamePart { Name = NameParts.Index6, Caption = "Index6", Position = c.Index6 },
                    new FileNamePart { Name = NameParts.Nachname, Caption = "Nachname", Position = c.Lastname },
                    new FileNamePart { Name = NameParts.Subject, Caption = "Betreff", Position = c.Subject },
                    new FileNamePart { Name = NameParts.Vorlage, Caption = "Vorlage", Position = c.Vorlage },
                    new FileNamePart { Name = NameParts.SubjectDocument, Caption = "Dokumentbetreff", Position = c.SubjectDocument },
                    new FileNamePart { Name = NameParts.OITaskID, Caption = "Vorgangs-ID", Position = c.OITaskID },
                    new FileNamePart { Name = NameParts.EntryDate, Caption = "Eintragsdatum", Position = c.EntryDate },
                };
                // Places of 0 or below sort as int.MaxValue, and OrderBy is stable. For example,
                // Firma 2, Datum 1 and all others 0 give Datum, Firma, then the rest in list
                // order.
                return parts.OrderBy(p => p.Position > 0 ? p.Position : int.MaxValue).ToList();
            }
        }
    }
}
