using System.Diagnostics;
using System.Reflection;

namespace Elledex.Core
{
    public partial class Documents
    {
        /// <summary>
        /// The item GetItemPropList is reading and the key each of its properties gets in the
        /// template's list: the property's own name, the placeholder a template writes as {Name}.
        /// </summary>
        private sealed class PropertyNameContext
        {
            public Thinktecture.DataObjectModel.DataObject Item { get; set; }

            public string GetPropertyName(string name) => name;
        }

        private static class DelegateCache
        {
            public static class RowFilters
            {
                /// <summary>When a process started (ActivateDocument picks the newest).</summary>
                public static System.DateTime GetStartTime(Process process) => process.StartTime;

                /// <summary>The properties an item's template list reads: readable, not indexed.</summary>
                public static bool IsIncludedProperty(PropertyInfo property) => property.CanRead && property.GetIndexParameters().Length == 0;
            }
        }
    }
}
