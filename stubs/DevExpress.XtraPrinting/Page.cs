// Part of the stand-in for DevExpress.XtraPrinting (a renderer, not rebuilt): a page of a built
// report document, as its lines of text.
using System.Collections.Generic;
using System.Linq;

namespace DevExpress.XtraPrinting
{
    public class Page
    {
        /// <summary>How many lines of a document go on one page.</summary>
        public const int LinesPerPage = 56;

        public Page(IEnumerable<string> lines) { Lines = lines.ToList(); }

        public IList<string> Lines { get; }
    }
}
