/*
 * Finds the Graph drive ID that holds the Elledex online data for a SharePoint site and throws if
 * none can be found. It first scans the site's drives for a default document library, then tries
 * the site's default drive, then the signed-in user's own drive. It accepts each of the last two
 * only if the given item path exists on it. Calls go through the client shared in Common, and
 * every attempt is summarised through GraphWorkerFirstInitOnlineMode.WriteLog.
 */
using Elledex.Common.Extensions;
using Microsoft.Graph;
using System;
using System.Threading.Tasks;
using System.Windows.Forms;
using Extensions = Elledex.Common.Extensions.Extensions;

namespace Elledex.API.MSGraph
{
    public class CommonHelperNew
    {
        #region Helper Functions
      


        public async static Task<string> GetDriveId(GraphServiceClient graphServiceClient,string APIMSGraphSharepointSite, string oiconfigxmlAsItemWithPath,System.Threading.CancellationToken ct,string localConfigFilePath="")
        {
            // All requests use the client set up by Common.InitializeGraph, which must already
            // have run.
            graphServiceClient = Common.graphServiceClient;

            var driveID = string.Empty;

            ISiteDrivesCollectionPage drivesPage = null;
            try
            {
                 // A failed listing is only logged; the fallbacks below then decide the result.
                 drivesPage =
                    await graphServiceClient.Sites[APIMSGraphSharepointSite].Drives.Request().GetAsync(ct);
            }
            catch (Exception e)
            {
                GraphWorkerFirstInitOnlineMode.WriteLog("", e);
            }

            if (drivesPage.IsNotEmpty())
            {
                for (int i = 0; i < drivesPage.Count; i++)
                {
                    try
                    {
                        var drive = await graphServiceClient.Drives[drivesPage[i].Id].Request().GetAsync();

                        // The URL-encoded library names are decoded and lowercased so that
                        // "Shared%20Documents" matches a web URL containing "shared documents";
                        // the first drive that matches wins.
                        if (System.Net.WebUtility.UrlDecode(drive.WebUrl.ToLower()).ContainsAny(System.Net.WebUtility.UrlDecode(Common.PublicFolderDe.ToLower()), System.Net.WebUtility.UrlDecode(Common.PublicFolderEng.ToLower())))
                        {
                            driveID = drive.Id;
                            break;
                        } 

                    }
                    catch (ServiceException e)
                    {
                        // A Graph error while reading a drive deletes the local config file when a
                        // path was given.
                        if (localConfigFilePath.IsNotEmptyOrWhiteSpace())
                        {
                            try
                            {
                                System.IO.File.Delete(localConfigFilePath);
                            }
                            catch (Exception exc)
                            {
                            }
                        }
                    }
                }
            }

            // Fallback: the site's default drive counts only if the config item path resolves on
            // it; a ServiceException (e.g. item not found) leaves the ID empty.
            if (driveID.IsEmptyOrWhiteSpace())
            {
                Microsoft.Graph.Drive drive = null;
                try
                {
                    drive = await graphServiceClient.Sites[APIMSGraphSharepointSite].Drive.Request().GetAsync(ct);
                }
                catch
                {
                    // ignored
                } 
                if (drive.IsNotNull())
                {
                    try
                    {
                        await graphServiceClient.Drives[drive.Id].Root.ItemWithPath(oiconfigxmlAsItemWithPath).Request().GetAsync(ct);
                        driveID = drive.Id;
                    }
                    catch (ServiceException)
                    {
                    }
                }
                if (driveID.IsEmptyOrWhiteSpace())
                {
                    try
                    {
                        // Last fallback is the signed-in user's OneDrive, checked the same way
                        // below.
                        drive = await graphServiceClient.Me.Drive.Request().GetAsync(ct);
                    }
                    catch
                    {
                        // ignored
                    } 
                }
                if (driveID.IsEmptyOrWhiteSpace() && drive.IsNotNull())
                {
                    try
                    {
                        await graphServiceClient.Drives[drive.Id].Root.ItemWithPath(oiconfigxmlAsItemWithPath).Request().GetAsync(ct);
                        driveID = drive.Id;
                    }
                    catch (ServiceException e)
                    {
                        if (localConfigFilePath.IsNotEmptyOrWhiteSpace())
                        {
                            try
                            {
                                System.IO.File.Delete(localConfigFilePath);
                            }
                            catch (Exception exc)
                            {
                            }
                        }
                    }
                }
            }

            var s = "Ermittlung des Online-Laufwerkes" + Environment.NewLine;
            
            s = s + @"Seite: " + APIMSGraphSharepointSite.IfEmpty("") + Environment.NewLine;
            s = s + "Pfad: " + oiconfigxmlAsItemWithPath.IfEmpty("")+ Environment.NewLine;
            if (localConfigFilePath.IsNotEmptyOrWhiteSpace())
            {
                s = s + "Lokaler Pfad: " + localConfigFilePath.IfEmpty("") + Environment.NewLine;
            }
            s = s +"DriveID: "+ driveID.IfEmptyOrWhiteSpace("--");
            GraphWorkerFirstInitOnlineMode.WriteLog(s);


            // The exception message ends with the summary built above, so the site, path and "--"
            // for the missing drive ID reach the user.
            if (driveID.IsEmptyOrWhiteSpace())
            {
                throw new Exception("Es konnte keine Bibliothek oder Sharepoint -/ Ondrive - Laufwerk ermittelt werden oder Sie besitzen nicht die erforderlichen Berechtigungen." + Environment.NewLine.Repeat(2) +"Bitte wenden Sie sich an Ihren Administrator." + Environment.NewLine.Repeat(2) + Environment.NewLine + s);
            }

            return driveID;
        }
        #endregion
    }
}
