using System;
using Redemption;

namespace Elledex.Core.OutlookHelper
{
    public static partial class OutlookController
    {
        /// <summary>The item with this entry id (in the given store, else any) from the mail store; null when it can't be had, with a message when asked.</summary>
        public static RDOMail GetRDOItem(string entryID, bool showMessage = false, int flags = 0, string storeID = null)
        {
            try
            {
                return RDOExtension.CreateRDOSession(true).GetMessageFromID(entryID, string.IsNullOrEmpty(storeID) ? null : storeID, flags == 0 ? null : (object)flags);
            }
            catch (Exception)
            {
                if (showMessage)
                    ControlExtension.ShowMsgBox("Das Outlook-Element wurde nicht gefunden. Es wurde möglicherweise verschoben oder gelöscht.");
                return null;
            }
        }
    }
}
