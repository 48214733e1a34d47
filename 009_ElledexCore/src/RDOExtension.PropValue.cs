using Redemption;

namespace Elledex.Core
{
    public static partial class RDOExtension
    {
        /// <summary>The value of the item's property with this Outlook name, read through the item's mapping; null when the mapping has none.</summary>
        public static object GetPropValue(this RDOMail item, string olPropertyName) =>
            GetValueByMappingItem(item, GetMapping(item).GetMappingItemByOlPropName(olPropertyName));
    }
}
