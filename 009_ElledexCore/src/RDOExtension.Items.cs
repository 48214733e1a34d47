using System;
using Redemption;

namespace Elledex.Core
{
    public static partial class RDOExtension
    {
        /// <summary>Switches the item's reminder off.</summary>
        public static void ClearReminder(this RDOMail item) => item.ReminderSet = false;
    }
}
