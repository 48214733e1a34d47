using Redemption;

namespace Elledex.Core
{
    public static partial class RDOExtension
    {
        /// <summary>Turns the item's reminder off (ReminderController, when the activity's reminder is not valid).</summary>
        public static void ClearReminder(this RDOMail item) => item.ReminderSet = false;
    }
}
