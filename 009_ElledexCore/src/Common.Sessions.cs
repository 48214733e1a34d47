using System;
using System.Diagnostics;

namespace Elledex.Core
{
    public static partial class Common
    {
        /// <summary>A new MAPI session in place of Common.RDOSession, after the old one lost its connection.</summary>
        public static void InitializeMAPISession()
        {
            RDOSession = RDOExtension.CreateRDOSession(true);
        }

        /// <summary>
        /// Opens an Explorer window on a folder and closes it again, so a network folder that
        /// was not yet reachable gets connected (Initializations.CopyOIConfig checks it again after).
        /// </summary>
        public static void OpenAndCloseExplorerWindow(string path)
        {
            try
            {
                using (var explorer = Process.Start("explorer.exe", "\"" + path + "\""))
                {
                    if (explorer != null && !explorer.WaitForExit(3000))
                        explorer.Kill();
                }
            }
            catch (Exception ex)
            {
                ex.SaveIfDebugmodus();
            }
        }
    }
}
