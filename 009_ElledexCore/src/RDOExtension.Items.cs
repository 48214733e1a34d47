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
    }
}
