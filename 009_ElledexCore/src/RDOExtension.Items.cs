using System;
using Redemption;

namespace Elledex.Core
{
    public static partial class RDOExtension
    {
        private const int PR_ACCESS = 0x0FF40003;
        private const int MAPI_ACCESS_MODIFY = 0x1;

        /// <summary>True when the user may change the item (PR_ACCESS grants modify; an item without it counts as changeable).</summary>
        public static bool CanModify(this RDOMail item) =>
            !(item[PR_ACCESS] is int access) || (access & MAPI_ACCESS_MODIFY) != 0;

        /// <summary>Switches the item's reminder off.</summary>
        public static void ClearReminder(this RDOMail item) => item.ReminderSet = false;

        /// <summary>The value of the item's Outlook property of this name (as the object model names it); else its
        /// field (user property, DASL name) of this name; null when it has neither.</summary>
        public static object GetPropValue(this RDOMail item, string olPropertyName)
        {
            if (olPropertyName.IsEmpty())
                return null;
            var property = item.GetType().GetProperty(olPropertyName);
            return property != null && property.GetIndexParameters().Length == 0 ? property.GetValue(item, null) : item[olPropertyName];
        }
    }
}
