using Elledex.Core.Items;
using Microsoft.Office.Interop.Outlook;

namespace Elledex.Core
{
    public partial class ItemPropList
    {
        /// <summary>The mapping of a user-defined property, made as AddUPMapping makes one (text when the row has no type).</summary>
        private static MappingItem GetMapping(dsUserProperties.UserPropertyRow userProp)
        {
            var type = userProp.IsTypeNull() ? OlUserPropertyType.olText : (OlUserPropertyType)userProp.Type;
            return new MappingItem
            {
                OlGUID = "{00020329-0000-0000-C000-000000000046}",
                OlIsUserProperty = true,
                IsIndexProperty = true,
                Name = userProp.Name,
                OlPropertyName = userProp.Name,
                OlTagName = userProp.Name,
                OlUserPropertyType = (int)type
            };
        }
    }
}
