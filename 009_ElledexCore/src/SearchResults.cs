using System.Collections.Generic;

namespace Elledex.Core
{
    /// <summary>The answer of an API search (APIOI.Search): the term, the task it was made for and the paths found.</summary>
    public struct SearchResults
    {
        public string SearchTerm;
        public string OITaskID;
        public List<string> Results;
    }
}
