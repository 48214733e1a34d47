using System;
using PGK.Extensions;
using Redemption;

namespace Elledex.Core.OutlookHelper
{
    public static partial class OutlookController
    {
        /// <summary>
        /// Whether another program (Outlook) has changed the appointment under the scheduler: its EntryID no longer
        /// opens an item in the mail store (a move in Outlook gives it a new one). 011's resource planning then
        /// reloads instead of writing over it.
        /// </summary>
        public static bool IsOtherSystemAppointment(string entryId)
        {
            if (string.IsNullOrEmpty(entryId))
                return false;
            RDOSession session = null;
            RDOMail mail = null;
            try
            {
                session = RDOExtension.CreateRDOSession(true);
            }
            catch (Exception ex)
            {
                // Without the mail store nothing can be compared.
                ex.SaveIfDebugmodus();
                return false;
            }
            try
            {
                mail = session.GetMessageFromID(entryId);
                return mail == null;
            }
            catch (Exception ex)
            {
                ex.SaveIfDebugmodus();
                return true;
            }
            finally
            {
                OutlookExtension.ReleaseCom(ref mail);
                OutlookExtension.ReleaseCom(ref session);
            }
        }
    }
}
