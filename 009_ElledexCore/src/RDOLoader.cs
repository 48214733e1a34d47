using Redemption;

namespace Elledex.Core
{
    /// <summary>Creates Redemption's objects for the current Outlook profile.</summary>
    public static class RDOLoader
    {
        /// <summary>Item types as Redemption numbers them.</summary>
        public enum rdoItemType { olMailItem = 0, olAppointmentItem = 1, olContactItem = 2, olTaskItem = 3, olJournalItem = 4 }

        /// <summary>A session logged on to the profile that Outlook uses.</summary>
        public static RDOSession CreateRDOSession()
        {
            var session = new RDOSession();
            session.Logon(Common.OlProfileName, null, false, false);
            return session;
        }

        public static MAPIUtils CreateMAPIUtils() => new MAPIUtils();
    }
}
