/*
 * Collects the appointments of the default calendar, or of every configured appointment folder
 * when allFolders is set, by one of two paths chosen by whether rdoItems is null. A null rdoItems
 * selects the Outlook object model: folders come from Outlook's session, items that are not
 * appointments are skipped, and a new list replaces items. Otherwise a new Redemption session
 * opens the same folders and the appointments are appended to the caller's rdoItems, which is not
 * cleared first.
 */
using System;
using System.Collections.Generic;
using Redemption;
using Outlook = Microsoft.Office.Interop.Outlook;

namespace Elledex.Core.OutlookHelper
{
    public static partial class OutlookController
    {
        /// <summary>
        /// The appointments of the calendars: of all configured appointment folders
        /// (OIConfig.Outlook.GetAppointmentFolders) when allFolders, else of the default calendar.
        /// With rdoItems null they are read through Outlook into items (null where Outlook can't be
        /// reached); otherwise through Redemption into rdoItems.
        /// </summary>
        public static void GetCalendarItems(ref IList<Outlook.AppointmentItem> items, ref IList<RDOAppointmentItem> rdoItems, bool allFolders)
        {
            if (rdoItems == null)
            {
                var session = Common.OutlookInstance?.Session;
                // Without a running Outlook session the method returns early and items keeps
                // whatever the caller passed in.
                if (session == null) return;
                var folders = new List<Outlook.MAPIFolder>();
                if (allFolders)
                    foreach (var folderConfig in Common.OIConfig.Outlook.GetAppointmentFolders())
                        folders.Add(session.GetFolderFromID(folderConfig.EntryID, folderConfig.StoreID));
                else
                    folders.Add(session.GetDefaultFolder(Outlook.OlDefaultFolders.olFolderCalendar));
                var found = new List<Outlook.AppointmentItem>();
                foreach (var folder in folders)
                    foreach (var item in folder.Items)
                        if (item is Outlook.AppointmentItem appointment) found.Add(appointment);
                // items is replaced rather than added to, so anything the caller had in it is
                // dropped.
                items = found;
                return;
            }

            var rdoSession = RDOExtension.CreateRDOSession(false);
            var rdoFolders = new List<RDOFolder>();
            if (allFolders)
                foreach (var folderConfig in Common.OIConfig.Outlook.GetAppointmentFolders())
                    rdoFolders.Add(rdoSession.GetFolderFromID(folderConfig.EntryID, folderConfig.StoreID));
            else
                rdoFolders.Add(rdoSession.GetDefaultFolder(rdoDefaultFolders.olFolderCalendar));
            // Each folder item is cast to RDOMail, and only the appointments among them are kept.
            foreach (var folder in rdoFolders)
                foreach (RDOMail mail in folder.Items)
                    if (mail is RDOAppointmentItem appointment) rdoItems.Add(appointment);
        }
    }
}
