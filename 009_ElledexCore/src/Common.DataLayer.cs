using System;

namespace Elledex.Core
{
    public static partial class Common
    {
        /// <summary>The checks on the stores that the jobs run by name.</summary>
        public static class DataLayer
        {
            public static class SQLStatements
            {
                /// <summary>
                /// For CreateAppointmentReport: true when the appointment with this entry id leaves no
                /// meeting log to report, as it can't be found or is no meeting (it has no recipients).
                /// </summary>
                public static bool CheckIfMeetingToReport(string entryID)
                {
                    try
                    {
                        var item = RDOExtension.CreateRDOSession(true).GetMessageFromID(entryID);
                        return item == null || item.Recipients.Count == 0;
                    }
                    catch (Exception)
                    {
                        return true;
                    }
                }
            }
        }
    }
}
