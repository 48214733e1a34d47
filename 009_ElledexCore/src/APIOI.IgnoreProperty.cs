using System.Linq;
using Thinktecture.DataObjectModel;

namespace Elledex.Core
{
    public static partial class APIOI
    {
        /// <summary>
        /// Properties that don't go into the API's task file: an indexer (Item) and the bookkeeping
        /// of the data object (edit state, undo, changes) rather than the activity's values.
        /// </summary>
        private static bool IgnoreProperty(string propertyName) =>
            propertyName == "Item" || typeof(DataObject).GetProperties().Any(p => p.Name == propertyName);
    }
}
