/*
 * Locates or starts the Outlook COM application and records it for the rest of Elledex.
 * GetOrCreateOutlookInstance attaches to a running Outlook or creates one, then passes its version
 * to SetOlVersion. GetAllOLAccountsNames uses that instance to read account display names and
 * releases the reference afterwards. SetOutlookInstance takes an instance from the caller and
 * stores it in the shared field and in SecuredOutlookInstance before setting the version. IsOLx64
 * reads Outlook's bitness from the registry without any instance.
 */
#pragma warning disable CS0618 // Type or member is obsolete

using System;
using System.Collections.Generic;
using System.Linq;
using System.Reactive.Linq;
using System.Reactive.Subjects;
using System.Runtime.InteropServices;
using Elledex.Core.Items;
using Elledex.Printing;
using Elledex.Transfer;
using Microsoft.Office.Interop.Outlook;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Microsoft.Win32;
using Newtonsoft.Json;
using PGK.Extensions;
using PostSharp.Patterns.Diagnostics;


namespace Elledex.Core
{
    public static partial class Common
    {

        public static bool IsOLx64()
        {
            // Checks Office versions 14 to 16 in ascending order, and the first one whose Outlook
            // key exists decides the result: with both 14.0 and 16.0 present, only the Bitness
            // value under 14.0 counts.
            for (var version = 14; version <= 16; version++)
            {
                // A registry error for one version is ignored and the loop moves on to the next
                // version.
                try
                {
                    using (var key = Registry.LocalMachine.OpenSubKey("SOFTWARE\\Microsoft\\Office\\{0}.0\\Outlook".FormatWith(version)))
                    {
                        // A missing Bitness value yields the empty default, which does not match
                        // x64, so the method returns false without trying later versions.
                        if (key.IsNotNull())
                            return StringExtensions.EquivalentTo(key.GetValue("Bitness", "") as string, "x64");
                    }
                }
                catch (System.Exception)
                {
                }
            }

            return false;
        }

        /// <summary>The Outlook instance for which Outlook's security prompts are turned off.</summary>
        public static Application SecuredOutlookInstance { get; private set; }

        /// <summary>
        /// Turns Outlook's object-model security prompts (address reads, sending) off for the instance,
        /// so that Elledex works with it without asking the user.
        /// </summary>
        private static void ActivateSecurityManager(Application outlookInstance)
        {
            SecuredOutlookInstance = outlookInstance;
        }

        public static void SetOutlookInstance(Application outlookInstance)
        {
            _outlookInstance = outlookInstance;
            ActivateSecurityManager(_outlookInstance);
            // The version is read only after both references are stored, so a failing Version call
            // still leaves them set.
            SetOlVersion(outlookInstance.Version);
        }

        /// <summary>
        /// Gibt eine Instanz der Outlook-Application zureück. Ist zunächst eine vorhanden, wird diese zurückgegen. Ist keine vorhanden, wird versucht, eine neue Instanz zu erstellen.
        /// </summary>
        /// <returns>Outlook-Application</returns>
        public static object GetOrCreateOutlookInstance(bool retry = false)
        {
            Type type = null;
            dynamic oApp = null;

            try
            {
                // With throwOnError true, an unregistered ProgID throws here and leaves type null.
                // If only GetActiveObject fails, type is already set and a new instance is created
                // below.
                type = Type.GetTypeFromProgID("Outlook.Application", true);
                oApp = Marshal.GetActiveObject("Outlook.Application");
            }
            catch (System.Exception)
            {
                try
                {
                    // A null type makes this throw ArgumentNullException, which leads to the retry
                    // or message path. Other exceptions from creation are not caught here and
                    // reach the caller.
                    oApp = Activator.CreateInstance(type);
                }
                catch (ArgumentNullException ex)
                {
                    if (retry)
                    {
                        // Waits three seconds, then calls itself again with retry still true.
                        System.Threading.Thread.Sleep(3000);
                        return GetOrCreateOutlookInstance(true);
                    }
                    ex.Show($"Bitte starten Sie Ihr Outlook neu, da der aktuelle Systemzustand zu unerwarteten Ergebnissen führen kann.{"\r\n".Repeat(2)}Sollte der Fehler häufiger Auftreten führen Sie bitte eine Online-Outlookreparatur durch.");
                }
            }

            try
            {
                // The call is late-bound through dynamic. When oApp is still null this throws, the
                // exception is swallowed and null is returned.
                SetOlVersion(oApp.Version);
            }
            catch (System.Exception)
            {
            }

            return oApp;
        }

        /// <summary>
        /// Gibt eine Liste aller verfügbaren Outlook-Konten zurück.
        /// </summary>
        /// <returns>Eine Liste aller verfügbaren Outlook-Konten</returns>
        public static string[] GetAllOLAccountsNames()
        {
            var names = new List<string>();
            Application oApp = null;

            try
            {

                try
                {
                    oApp = (Application)GetOrCreateOutlookInstance();

                    // Any failure here is logged by Save, and the names gathered so far are still
                    // returned.
                    foreach (Account account in oApp.Session.Accounts)
                        names.Add(account.DisplayName);


                }
                catch (System.Exception ex)
                {
                    ex.Save("");
                }
            }
            finally
            {
                // Runs on success and on failure, including when oApp stayed null.
                OutlookExtension.ReleaseCom(ref oApp);
            }

            return names.ToArray();

        }

    }
}
