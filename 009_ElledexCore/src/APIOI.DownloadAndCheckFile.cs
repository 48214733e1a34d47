/*
 * Each request is handed to a separate API process through the file system rather than a direct
 * call. A request file of text lines is written to TransFolderPathAPI, with a "ResponseFilePath:"
 * line naming where the answer should appear under TransFolderPathAPIResponse. CheckResponseAPI
 * then waits for that answer for a bounded number of tries. Each method must first pass
 * CheckIfAPIIsRunning. A timeout shows a dialog asking the user to contact the administrator, and
 * other errors go to Show.
 */
using Elledex.Core.Items;
using Microsoft.VisualBasic.CompilerServices;
using PGK.Extensions;
using PostSharp.Patterns.Diagnostics;
using System;
using System.IO;

namespace Elledex.Core;

public static partial class APIOI
{
    /// <summary>
    /// Download eines API-Ordner in 'destinationFolder' mit Test,
    /// ob der Zielordner erfolgreich erzeugt wurde.
    /// Es wird der API-Server befragt.
    /// </summary>
    public static bool DownloadFolder(string sourceFolder, string destinationFolder, bool doNotShowError = false,
        bool doNotCreateFolder = false)
    {
        // Only the MSGraph kind sends a request here; any other kind returns false without
        // contacting the API.
        switch (ApiType)
        {
            case ApiKind.MSGraph:
                CheckIfAPIIsRunning();
                // The millisecond timestamp names both the request and its response file, so the
                // answer can be matched to this call.
                var nowStr = DateTime.Now.ToString("dd.MM.yyyy H_mm_ss_fff");
                var filePath = Path.Combine(TransFolderPathAPIResponse, $"APIDownload-{nowStr}");
                try
                {
                    // The API reads the lines in this order: source, destination, response path,
                    // then the flag as "True" or "False".
                    var strings = new[]
                    {
                        sourceFolder,
                        destinationFolder,
                        $"ResponseFilePath:{filePath}",
                        doNotCreateFolder.ToString()
                    };
                    File.WriteAllLines(Path.Combine(TransFolderPathAPI, $"APIDownload-{nowStr}"),
                        strings);

                    // Inside this branch ApiType is MSGraph, so this yields 60 tries normally and
                    // 120 in debug mode.
                    var maxTries = !Common.DebugModus ? ((ApiType != ApiKind.eAkte) ? 60 : 240) : ((ApiType != ApiKind.eAkte) ? 120 : 480);
                    var (result, _) = CheckResponseAPI(filePath, maxTries, "");
                    // A positive response alone is not enough; the destination folder must also
                    // exist locally.
                    if (result && Directory.Exists(destinationFolder))
                        return true;
                }
                catch (Exception ex)
                {
                    // In quiet mode the error is only logged, and only in debug mode, with no
                    // dialog.
                    if (doNotShowError)
                        ex.SaveIfDebugmodus();
                    else if (ex.Message == Timeoutmsg)
                    {
                        ex.Save();
                        ControlExtension.ShowMsgBox(
                            $"Der Ordner '{sourceFolder}' konnte nicht heruntergeladen werden{"\r\n".Repeat(2)}Bitte wenden Sie sich an Ihren Administrator.");
                    }
                    else
                        ex.Show();
                }

                return false;
            default:
                return false;
        }
    }

    /// <summary>
    /// Download eines einzelnen API-Datei in das TempVerzeichnis und 
    /// Rückgabe des TempVerzeichnisses zu dieser einzelnen Datei !
    /// Es wird der API-Server befragt.
    /// </summary>
    public static string DownloadFile(string path, bool ignorePDFEnding = false)
    {
        switch (ApiType)
        {
            // eAkte skips the file exchange and fetches the file over HTTP.
            case ApiKind.eAkte:
                return TryGeteAkteFileFromHTTP(path, ignorePDFEnding);
            case ApiKind.MSGraph:


                CheckIfAPIIsRunning();
                var nowStr = DateTime.Now.ToString("dd.MM.yyyy H_mm_ss_fff");
                var filePath = Path.Combine(TransFolderPathAPIResponse, $"APIDownload-{nowStr}");
                try
                {
                    // The API is told to place the file in the shared temp folder; unlike the
                    // folder download, no create flag is sent.
                    var strings = new[] {path, tmpFolderPath, $"ResponseFilePath:{filePath}"};
                    File.WriteAllLines(Path.Combine(TransFolderPathAPI, $"APIDownload-{nowStr}"),
                        strings);
                    
                    var maxTries = !Common.DebugModus ? ((ApiType != ApiKind.eAkte) ? 60 : 240) : ((ApiType != ApiKind.eAkte) ? 120 : 480);
                    var (result, rst) = CheckResponseAPI(filePath, maxTries, path);
                    var tempFileName = Path.Combine(tmpFolderPath, Path.GetFileName(path));
                    // The second response entry carries the path of the downloaded file. The
                    // null-conditional keeps a missing response from throwing, and File.Exists
                    // returns false for null.
                    var tempPath = rst?[1];
                    if (result && File.Exists(tempPath))
                        return tempPath;
                }
                catch (Exception ex1)
                {
                    if (ex1.Message == Timeoutmsg)
                    {
                        ex1.Save();

                        try
                        {
                            // Only the file name is shown in the dialog; if extracting it fails,
                            // the full path is kept.
                            path = Path.GetFileName(path);
                        }
                        catch (Exception ex)
                        {
                            ex1.SaveIfDebugmodus();
                        }

                        ControlExtension.ShowMsgBox(
                            $"Die Datei '{path}' konnte nicht heruntergeladen werden{"\r\n".Repeat(2)}Bitte wenden Sie sich an Ihren Administrator.");
                    }
                    else
                        ex1.Show();
                }

                // Null signals failure to callers, both here and for API kinds without download
                // support.
                return default;
            default:
                return default;
        }
    }

    /// <summary>
    /// Test, ob ein Datei oder ein Ordner existiert.
    /// Es wird der API-Server befragt.
    /// </summary>
    public static bool CheckFileExits(string path, bool doNotShowAndLogErrors = false, int maxCountOverRide = 0)
    {
        switch (ApiType)
        {
            case ApiKind.MSGraph:
                CheckIfAPIIsRunning();
                var nowStr = DateTime.Now.ToString("dd.MM.yyyy H_mm_ss_fff");
                var filePath = Path.Combine(TransFolderPathAPIResponse, $"APIFileExist-{nowStr}");
                try
                {
                    var strings = new[] { path, $"ResponseFilePath:{filePath}" };
                    File.WriteAllLines(Path.Combine(TransFolderPathAPI, $"APIFileExist-{nowStr}"),
                        strings);
                    
                     var MaxCount = !Common.DebugModus ? ((ApiType != ApiKind.eAkte) ? 60 : 240) : ((ApiType != ApiKind.eAkte) ? 120 : 480);
                    // A positive override replaces the default try count; zero or a negative value
                    // keeps it.
                    if (maxCountOverRide > 0) MaxCount = maxCountOverRide;
                    var (result, rst) = CheckResponseAPI(filePath, MaxCount, path);
                    // The second response entry is converted with Visual Basic rules, so text such
                    // as "True" becomes true.
                    if (result)
                        return Conversions.ToBoolean(rst?[1]);
                }
                catch (Exception ex1)
                {
                    // Quiet mode returns false at once, without any dialog and without logging
                    // outside debug mode.
                    if (doNotShowAndLogErrors)
                    {
                        ex1.SaveIfDebugmodus();
                        return false;
                    }
                    else if (ex1.Message == Timeoutmsg)
                    {
                        ex1.Save();

                        try
                        {
                            path = Path.GetFileName(path);
                        }
                        catch (Exception ex)
                        {
                            ex1.SaveIfDebugmodus();
                        }

                        ControlExtension.ShowMsgBox(
                            $"Die Datei '{path}' konnte nicht geprüft werden. Bitte überprüfen Sie Ihre Netzwerkanbindungen{"\r\n".Repeat(2)}Bitte wenden Sie sich an Ihren Administrator.");
                    }
                    else
                        ex1.Show();
                }

                // False is also returned when the response is not successful, so callers cannot
                // tell a missing file from a failed check.
                return false;
            default:

                return false;
        }
    }
}
