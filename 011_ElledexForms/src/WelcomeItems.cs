/*
 * Holds the mail merge's three filing choices and maps each one to the German caption the user
 * sees, through a switch in an extension method.
 */
namespace Elledex.Forms
{
    /// <summary>Texts the mail merge shows for its choices.</summary>
    public enum WelcomeItems
    {
        MailMergeAddToSentItems,
        MailMergeAddToTrash,
        MailMergeAddToEvent
    }

    public static class WelcomeItemsExtensions
    {
        /// <summary>The German text of the item.</summary>
        public static string GetTranslation(this WelcomeItems item)
        {
            switch (item)
            {
                case WelcomeItems.MailMergeAddToSentItems: return "In \"Gesendete Elemente\" ablegen";
                case WelcomeItems.MailMergeAddToTrash: return "In \"Gelöschte Elemente\" ablegen";
                case WelcomeItems.MailMergeAddToEvent: return "Bei der Veranstaltung ablegen";
                // A value outside the three members, such as (WelcomeItems)7, falls back to
                // ToString, which yields "7".
                default: return item.ToString();
            }
        }
    }
}
