/*
 * Holds process-wide state for the Microsoft Graph extension and sets it up in a fixed order.
 * Initialize creates the logging helper and reads the SharePoint site entries from the Outlook
 * configuration XML. GetConfigInstance then loads the Graph settings, and InitializeGraph builds
 * one shared GraphServiceClient from them. Every logging wrapper forwards to the CommonExtensions
 * instance created in Initialize, so no log call can succeed before it runs.
 * GetSharepointSitesFromConfig turns each configured root URL into site, folder, web-URL and
 * suffix values using a regex and a chain of string replacements.
 */
using Elledex.Common.Extensions;
using Microsoft.Graph;
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text.RegularExpressions;
using System.Threading;
using System.Windows.Forms;
using System.Xml;
using Elledex.Transfer;
using Newtonsoft.Json;
using Extensions = Elledex.Common.Extensions.Extensions;

namespace Elledex.API.MSGraph
{
    public static class Common
    {
        #region Fixed settings for API to call

        /// <summary>
        /// URL-encoded names of the default document library, in English and German; GetDriveId
        /// decodes them before matching them against drive web URLs.
        /// </summary>
        public static string PublicFolderEng = "Shared%20Documents";
        public static string PublicFolderDe = "Freigegebene%20Dokumente";
        #endregion

        #region change settings for API to call
        public static string sharepointDriveId = ""; 
        public static CancellationToken ct1;
        #endregion

        #region Created
        public static ConfigMSGraph confMSGraph;

        public static bool loggedIn = false;
        public static frmMain MainForm;
        public static GraphServiceClient graphServiceClient;
        public static int Timeout = 60000;
        public static bool LoginDialogOpened = false;
        #endregion


        public static bool DebugModus
        {
            get { return CommonExtensions.DebugModus; }
        }

        public static bool FullDebugModus
        {
            get { return CommonExtensions.FullDebugModus; }
        }

        public static string TransFolderExtension
        {
            get { return comExt.TransFolderExtension; }
        }



        public const string PräfixMsgOK = "OK";
        public const string PräfixMsgWarning = "Warning";
        public const string PräfixMsgError = "Error";
        public const string PräfixMsgErrorFile = "ErrorFile";
        private static CommonExtensions comExt;
        /// <summary>
        /// True only when the public path from GetPublicPathOI starts with "https", compared
        /// case-insensitively; any exception while reading that path yields false.
        /// </summary>
        public static bool ReturnHttpsLinks
        {
            get
            {
                try
                {
                    if (Elledex.Common.Extensions.Elledex.GetPublicPathOI("").ToLower().StartsWith("https")) return true;

                }
                catch (Exception)
                {
                    // ignored
                }
                return false;
            }
        }


        public static SharepointSitesConfig sharepointConfig;
        public static List<SharepointSitesConfig> SharepointSiteList;
        public static string SharepointSite;
        public static string Root;

        /// <summary>
        /// Exceptions from Initialize and GetConfigInstance propagate to the caller; only a failure
        /// inside InitializeGraph is logged and turned into a false result.
        /// </summary>
        public static bool InitializeCommon()
        {
            Initialize();
            confMSGraph = GetConfigInstance(false);

            try
            {
                InitializeGraph();

            }
            catch (Exception exc)
            {
                AddErrorLog(exc);
                return false;
            }

            return true;
        }

        public static void Initialize()
        {

            // Must come first, because AddLog and AddErrorLog dereference comExt and
            // GetSharepointSitesFromConfig logs.
            comExt = new CommonExtensions("MSGraph");

            var l = new List<SharepointSitesConfig>();

            l = GetSharepointSitesFromConfig();
            // An empty site list is a hard error, so SharepointSiteList is only ever assigned a
            // non-empty list.
            if (l.Count == 0)
            {
                throw new Exception(
                    "Bitte konfigurieren Sie vorab im Outlook Elledex Ihren Sharepoint und versuchen es erneut.");
            }
            SharepointSiteList = l;

        }

        public const string ExtensionName = "MSGraph";

        public static void InitializeGraph()
        {
            // The client is built once and then reused by every caller; confMSGraph must already
            // be loaded, since its ClientId is logged and it is passed to the factory.
            if (null == graphServiceClient)
            {
                AddLog(confMSGraph.ClientId);
               
                graphServiceClient =
                    MS.GraphClientFactory.GetGraphServiceClient(confMSGraph);
            }
            if (graphServiceClient == null) throw new Exception("GraphServiceClient konnte nicht konfiguriert werden. Bitte prüfen Sie Ihre Konfiguration.");


        }
        /// <summary>
        /// With confLoad true, a missing config path is tolerated and the settings are not
        /// validated, so the defaults of ConfigMSGraph may come back; with false, both a missing
        /// path and missing values throw.
        /// </summary>
        public static ConfigMSGraph GetConfigInstance(bool confLoad)
        {
            var file = string.Empty;
            file = Elledex.Common.Extensions.Elledex.GetApiConfigFilePath;

            if (file == string.Empty & !confLoad)
            {
                throw new Exception(
                    "Auf die Outlook AlroNex konnte nicht zugegriffen werden. Bitte überprüfen Sie Ihre Einstellungen oder starten den Elledex Installationsassistenten erneut. Outlook Elledex wird deaktiviert.");
            }

            // This local shadows the static field of the same name; the caller stores the result
            // (InitializeCommon assigns it).
            var confMSGraph = new ConfigMSGraph();

            AddLog("GetConfigInstance File " + file);
            if (file.IsNotEmptyOrWhiteSpace())
            {
                confMSGraph = Extensions.LoadFromFile(ref confMSGraph, file);
                if (!confLoad) confMSGraph.CheckParameters();

                return confMSGraph;
            }
            else
            {
                return confMSGraph;
            }

        }


        public static List<SharepointSitesConfig> GetSharepointSitesFromConfig()
        {

            if (Elledex.Common.Extensions.Elledex.GetOIConfigFilePath == string.Empty)
            {
                throw new Exception("Die Konfigurationsdatei von Outlook Elledex konnte nicht gefunden werden.");
            }

            var doc = new XmlDocument();
            AddLog("GetSharepointSitesFromConfig File " + Elledex.Common.Extensions.Elledex.GetOIConfigFilePath);
            doc.LoadXml(File.ReadAllText(Elledex.Common.Extensions.Elledex.GetOIConfigFilePath));

            var l = new List<SharepointSitesConfig>();
            foreach (XmlNode node in doc.SelectSingleNode("Config").SelectSingleNode("SharePointConfigs").ChildNodes)
            {
                var rootOI = node.SelectSingleNode("SharepointRoot").InnerXml.Replace("\\", " / ");

                rootOI = System.Net.WebUtility.HtmlDecode(rootOI);
                const string strsuchmuster = @"http(s){0,1}://(?'siteroot'[^/]+)/(sites|personal)/(?'sitename'[^/]+)(?'folder'.*)";

                Match m;
                m = Regex.Match(rootOI, strsuchmuster);
                if (m.Success)
                {
                    // Builds the "host:/sites/name:" form that Graph accepts as a site address,
                    // switching to "/personal/" for OneDrive URLs.
                    var siteString = m.Groups["siteroot"].Value + ":/sites/" + m.Groups["sitename"].Value + ":";
                    if (rootOI.Contains("personal")) siteString = m.Groups["siteroot"].Value + ":/personal/" + m.Groups["sitename"].Value + ":";


                    var sharepointRoot = node.SelectSingleNode("Root").InnerXml;
                    sharepointRoot = System.Net.WebUtility.HtmlDecode(sharepointRoot);

                    string processOINetRoot = "";
                    try
                    {
                        processOINetRoot = System.Net.WebUtility.UrlDecode(m.Groups["folder"].Value);

                    }
                    catch (Exception exc)
                    {
                    }


                    // Strips library names and Forms/onedrive.aspx prefixes to leave the folder
                    // path. Example: folder "/Shared
                    // Documents/Forms/AllItems.aspx?id=/sites/Team/Shared Documents/Project" loses
                    // both library segments to become "Forms/AllItems.aspx?id=/sites/TeamProject",
                    // and the Forms prefix removal then leaves "Project".
                    processOINetRoot = processOINetRoot.Replace("/Freigegebene Dokumente/", "")
                        .Replace("/Shared Documents/", "")
                        .Replace("/Documents/", "")
                        .Replace("Forms/AllItems.aspx?id=/sites/" + m.Groups["sitename"].Value, "")
                        .Replace("_layouts/15/onedrive.aspx?id=/personal/" + m.Groups["sitename"].Value, "");

                    processOINetRoot = processOINetRoot.Replace(@"\", "/").Replace("//", "/");

                    // teamspart is the folder path without its leading slash, e.g. "Project".
                    var teamspart = processOINetRoot.EnsureStartsWith("/").Substring(1);


                    var s = new SharepointSitesConfig

                    {
                        SharepointRootOI = rootOI,
                        Site = siteString.Replace(@"\", "/"),
                        Root = sharepointRoot.Replace(@"\", "/").EnsureEndsWith("/")
                    };

                    // Folder is set only when at least two characters remain once slashes and
                    // spaces are removed, so a bare "/" leaves it unset.
                    var ss = processOINetRoot.ReplaceAll(new[] { @"\", "/", " " }, "");

                    if (ss.Count() > 1)
                    {
                        s.Folder = processOINetRoot;
                    }

                    var x = System.Net.WebUtility.UrlDecode(m.Groups["folder"].Value).Replace("/Freigegebene Dokumente/", "")
                        .Replace("/Shared Documents/", "")
                        .Replace("Forms/AllItems.aspx?id=/sites/" + m.Groups["sitename"].Value, "")
                        .Replace("_layouts/15/onedrive.aspx?id=/personal/" + m.Groups["sitename"].Value, "").Replace("//", "/").
                    EnsureStartsWith("/");

                    // In .NET, unnamed groups are numbered before named ones, so group 3 is
                    // siteroot and group 4 is sitename; the result is always a "/personal/" URL,
                    // even for site entries.
                    s.SearchOndriveDoofeAusnahme = "https://" + m.Groups[3].Value + "/personal/" + m.Groups[4].Value +
                        x;

                    if (rootOI.Contains("personal"))
                    {
                        s.WebUrl = System.Net.WebUtility.UrlDecode(rootOI.Substring(0, rootOI.IndexOf("/personal/")) + @"/" + teamspart).EnsureEndsWith("/");
                    }
                    else
                    {
                        // A non-personal URL without "/Forms/" already points at the folder, so it
                        // is used as it is.
                        var formsIndex = rootOI.IndexOf("/Forms/");
                        s.WebUrl = formsIndex < 0
                            ? System.Net.WebUtility.UrlDecode(rootOI).EnsureEndsWith("/")
                            : System.Net.WebUtility.UrlDecode(rootOI.Substring(0, formsIndex) + "/" + teamspart).EnsureEndsWith("/");
                    }

                    var sharepointSufffix = node.SelectSingleNode("SharepointSufffix").InnerXml;
                    s.Suffix = System.Net.WebUtility.HtmlDecode(sharepointSufffix);

                    l.Add(s);
                }
            }


            return l;
        }



        /// <summary>
        /// Example: @"\\server\share" becomes "//server/share", then "/server/share", then
        /// "server/share". If any step throws, the unchanged input is returned.
        /// </summary>
        public static string ReplaceToOneForwardSlash(string input)
        {
            var originalInput = input;
            try
            {
                input = input.Replace(@"\", "/");
                input = input.Replace("//", "/");
                input = input.Replace("&amp;", "&");


                if (input.StartsWith("/"))
                {
                    input = input.Substring(1);
                }
            }
            catch (Exception )
            {
                return originalInput;
            }

            return input;
        }



        #region Log
        /// <summary>
        /// All three log wrappers require Initialize to have set comExt.
        /// </summary>
        public static void AddErrorLog(string text, Exception exc = null)
        {
            comExt.AddErrorLog(text, exc);
        }
        public static void AddErrorLog(Exception exc)
        {
            comExt.AddErrorLog(exc);
        }
        public static void AddLog(string text, Exception exc = null)
        {
            comExt.AddLog(text, exc);
        }
        #endregion
    }
}
