using System.Linq;
using Elledex.Core.Items;

namespace Elledex.Core
{
    public partial class Importer
    {
        /// <summary>
        /// The property GetImportItem is filling: its mapping item in the item's property list, its
        /// user property row (a "UP" property), and the name its error message shows.
        /// </summary>
        private sealed class ImportItemState<T>
        {
            public ImportItemState(ImportItemState<T> previous)
            {
                if (previous != null)
                    PropertyName = previous.PropertyName;
            }

            public string PropertyName { get; set; }

            public bool MatchesMappingItem(MappingItem item) => item.Name == PropertyName;

            public bool MatchesUserProperty(dsUserProperties.UserPropertyRow row) =>
                "UP" + row.Name == PropertyName || row.Name == PropertyName;
        }

        /// <summary>The mapping whose item property is the user property row's name (SetUserProperties).</summary>
        private sealed class UserPropertyMatcher
        {
            public UserPropertyMatcher(UserPropertyMatcher previous)
            {
                if (previous != null)
                    Name = previous.Name;
            }

            public string Name { get; set; }

            public bool Matches(ElledexImportSettings.Profile.Mapping mapping) =>
                mapping.ItemProperty == Name || mapping.ItemProperty == "UP" + Name;
        }

        /// <summary>
        /// GetImportItem's filters: a mapping counts when it names an item property; a mapping item
        /// goes into the item when it got a value, and as text when that value is a string.
        /// </summary>
        private sealed class FilterDelegateCache<T>
        {
            public static readonly FilterDelegateCache<T> Instance = new FilterDelegateCache<T>();

            public bool IncludeMapping(ElledexImportSettings.Profile.Mapping mapping) => !string.IsNullOrWhiteSpace(mapping.ItemProperty);

            public bool IncludeInItem(MappingItem item) => item.Value != null;

            public bool IncludeAsText(MappingItem item) => item.Value is string;
        }
    }
}
