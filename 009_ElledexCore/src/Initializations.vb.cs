/*
 * Prepares the core at startup. It creates and cleans local directories and loads configuration
 * from the registry. Only when Common.OIConfig is set afterwards does it start background tasks
 * that fill user lists, caches, forwarding profile names and other shared values in Common, and
 * then create the ticket folder. The background tasks are not awaited and their exceptions are
 * ignored, so Start returns before they finish and they complete in no fixed order.
 * SetIPTKNameContainsSkype reads the phone config that sits next to the OI config file and sets
 * the Teams or Skype flag.
 */
using DevExpress.XtraPrinting;
using Elledex.Core.Configuration;
using Microsoft.VisualBasic;
using PGK.Extensions;
using PostSharp.Patterns.Diagnostics;
using System;
using System.ComponentModel.Design;
using System.Data.SqlClient;
using System.IO;
using System.Net.Http;
using System.Reactive.Linq;
using System.Reactive.Subjects;
using System.Web;
using System.Xml.Serialization;
using Elledex.Contracts;
using System.Threading.Tasks;

namespace Elledex.Core
{
    public partial class Initializations
    {

        public void Start()
        {
            CreateLocalDirectories();
            CleanUpOldDirectories();

            // This must run before the check below, because Common.OIConfig is only read after the
            // registry config has been loaded.
            InitializeConfigFromRegistry();
            
            if (Common.OIConfig.IsNotNull())
            {
                Task.Run(() => GetBenutzerliste()).IgnoreExceptions();
                Task.Run(() => InitializeCaches()).IgnoreExceptions();

                Task.Run(() => CleanupContactPictures()).IgnoreExceptions();

                Task.Run(() => SetIPTKNameContainsSkype()).IgnoreExceptions();

                Task.Run(() => GetListRufumleitungsprofilNamen()).IgnoreExceptions();
                Task.Run(() => GetListRufumleitungsprofilNamengKontakt()).IgnoreExceptions();
                Task.Run(() => GetRufumleitungsprofilID()).IgnoreExceptions();

                Task.Run(() => GetExportKontaktVorlage()).IgnoreExceptions();

                Task.Run(() => GetXdeskGroupID()).IgnoreExceptions();

                // The Teilmandanten load starts only for OI config paths that do not begin with
                // "https", compared case-insensitively through ToLower.
                if (!GetOIConfigPathFromRegisty().ToLower().StartsWith("https"))
                {
                    Task.Run(() => hGetTeilmandanten()).IgnoreExceptions().ContinueWith(continuationAction: task => task.Wait()).IgnoreExceptions();
                }                    

                // This runs synchronously and may finish before any of the background tasks above.
                CreateTicketFolder();
            }
        }

        public static void CleanupContactPictures()
        {
            try
            {
                // Deletes temp files matching Contact_*.jpg. Any failure is swallowed so that
                // startup continues.
                new DirectoryInfo(Path.GetTempPath()).GetFiles("Contact_" + "*.jpg").Delete();
            }
            catch (Exception ex)
            {
                
            }
        }

        public static void SetIPTKNameContainsSkype()
        {
            try
            {
                var phoneConfig = Elledex.Core.ElledexPhone.Config.Load(GetPhoneConfigPathFromRegisty());

                // Teams is tested before Skype, so a name containing both sets only
                // IPTKNameContainsTeams. A match in either TKName or TKNameSignalizing counts,
                // ignoring case.
                if (phoneConfig?.TKName?.Contains("Teams", StringComparison.InvariantCultureIgnoreCase) == true || phoneConfig?.TKNameSignalizing?.Contains("Teams", StringComparison.InvariantCultureIgnoreCase) == true)
                {
                    Common.IPTKNameContainsTeams = true;
                }
                else if (phoneConfig?.TKName?.Contains("Skype", StringComparison.InvariantCultureIgnoreCase) == true || phoneConfig?.TKNameSignalizing?.Contains("Skype", StringComparison.InvariantCultureIgnoreCase) == true)
                {
                    Common.IPTKNameContainsSkype = true;
                }
                else
                {
                    // This fallback applies when the phone config names neither: it checks the
                    // TKName of the current user's record from Common.MDB. If the lookup throws,
                    // the catch leaves both flags as they were, and neither flag is ever set back
                    // to false here.
                    if (Common.MDB.GetUserFromName(Common.Benutzer).IP.TKName?.Contains("Teams", StringComparison.InvariantCultureIgnoreCase) == true)
                    {
                        Common.IPTKNameContainsTeams = true;
                    }
                    else if (Common.MDB.GetUserFromName(Common.Benutzer).IP.TKName?.Contains("Skype", StringComparison.InvariantCultureIgnoreCase) == true)
                    {
                        Common.IPTKNameContainsSkype = true;
                    }
                }
            }
            catch (Exception ex)
            {
                
            }
        }
        /// <summary>
        /// Liefert den Namen der Phone Konfig Datei aus der Registry, falls dieser nicht in den Verzeichnissen der üblichen Verzeichnissen vorhanden ist.
        /// </summary>
        /// <returns>Dateiname</returns>
        public static string GetPhoneConfigPathFromRegisty()
        {
            string strRet;
            string strRetOI;
            try
            {
                strRetOI = GetOIConfigPathFromRegisty();
                if (strRetOI.IsNotEmptyOrWhiteSpace())
                {
                    // For example, an OI config at C:\Cfg\OI.xml gives C:\Cfg\Elledex Phone
                    // Config.xml.
                    strRet = Path.Combine(Path.GetDirectoryName(strRetOI), "Elledex Phone Config.xml");
                }
                else
                {
                    // An empty or whitespace OI path yields an empty string instead of a combined
                    // path.
                    strRet = string.Empty;
                }
                return strRet;
            }
            catch (Exception ex)
            {
                // Rethrows with the original stack trace, so callers see the first failure.
                throw;
            }
        }
    }
}
