using System;
using System.IO;
using System.Threading;
using System.Windows.Forms;
using Microsoft.Office.Interop.Outlook;

namespace Elledex.Core
{
    /// <summary>The start and end of the main program (008): Outlook, the MAPI session and the look.</summary>
    public static partial class Common
    {
        /// <summary>Starts Outlook, or takes the running one (Outlook runs once), as the instance the program works with.</summary>
        public static void StartOutlook()
        {
            try
            {
                SetOutlookInstance((Microsoft.Office.Interop.Outlook.Application)Microsoft.VisualBasic.Interaction.CreateObject("Outlook.Application"));
            }
            catch (System.Exception ex)
            {
                ex.Show("Outlook konnte nicht gestartet werden.");
            }
        }

        /// <summary>Opens Outlook's MAPI namespace, so Outlook starts its own add-ins and events.</summary>
        public static void InitializeOL() => OutlookInstance?.GetNamespace("MAPI");

        /// <summary>A new MAPI session; on failure tried again up to retries times, a second apart.</summary>
        public static bool InitializeMAPISession(int retries)
        {
            try
            {
                InitializeMAPISession();
                return RDOSession != null;
            }
            catch (System.Exception ex)
            {
                if (retries > 0)
                {
                    Thread.Sleep(1000);
                    return InitializeMAPISession(retries - 1);
                }
                ex.Show("Die MAPI-Sitzung konnte nicht gestartet werden.");
                return false;
            }
        }

        /// <summary>Logs the MAPI session off and waits the given milliseconds, so another program can take the profile.</summary>
        public static void ReleaseRDOSession(int waitMilliseconds)
        {
            var session = RDOSession;
            if (session == null) return;
            RDOSession = null;
            try { if (session.LoggedOn) session.Logoff(); }
            catch (System.Exception ex) { ex.SaveIfDebugmodus(); }
            Thread.Sleep(waitMilliseconds);
        }

        /// <summary>Handles NetworkAvailabilityChanged: the documents folder is offline while it can't be reached.</summary>
        public static void CheckIfDocFolderIsOffline(object sender, Microsoft.VisualBasic.Devices.NetworkAvailableEventArgs e)
        {
            var root = OIConfig?.Documents?.RootPath;
            IsDocFolderOffline = !string.IsNullOrEmpty(root) && !Directory.Exists(root);
        }

        /// <summary>Repaints the open windows (their tab panes) after the skin changed.</summary>
        public static void SetSkinTabPane()
        {
            foreach (Form form in System.Windows.Forms.Application.OpenForms) form.Invalidate(true);
        }

        /// <summary>The name of the profile's user (the MAPI session's current user), as the master data is seeded with it.</summary>
        private static string GetCurrentUserName()
        {
            try
            {
                return (RDOSession ?? (RDOSession = RDOExtension.CreateRDOSession(true))).CurrentUser.Name;
            }
            catch (System.Exception ex)
            {
                ex.SaveIfDebugmodus();
                return "";
            }
        }

        /// <summary>The update check without force (the program's own start).</summary>
        public static void CheckForUpdates() => CheckForUpdates(false);
    }
}
