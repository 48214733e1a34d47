/*
 * Sends SharePoint sharing requests to an external API process through files: each method writes a
 * request file into TransFolderPathAPI, then waits for a matching response file via
 * CheckResponseAPI. Request and response names share an operation prefix and a millisecond
 * timestamp, and the request's last line tells the API where to write its answer. All three
 * methods act only when ApiType is MSGraph and otherwise return null, false or an empty sequence.
 * A timeout exception is saved and reported in a German message box, and any other exception is
 * shown; the caller never sees an exception from these calls.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using PostSharp.Patterns.Diagnostics;

namespace Elledex.Core
{
    public static partial class APIOI
    {
        /// <summary>
        /// Returns the link text from the second response line, or null when the API type is not
        /// MSGraph, the response is unsuccessful, or an exception occurs.
        /// </summary>
        public static string CreateSharepointLink(string path, string eMail, bool writeable, DateTime experiationDate)
        {
            string url;
            // Other API kinds have no sharing support here, so the call ends without touching the
            // API folders.
            if (ApiType != ApiKind.MSGraph)
            {
                url = null;
            }
            else
            {
                // Run before any file is written, so the request is not left for an API process
                // that isn't running.
                CheckIfAPIIsRunning();
                // The timestamp goes down to milliseconds, so separate calls get distinct request
                // and response file names, and each response can be matched to its request.
                string dat = DateAndTime.Now.ToString("dd.MM.yyyy H_mm_ss_fff");
                string responsePath = Path.Combine(TransFolderPathAPIResponse, "APICreateLink-{0}".FormatWith(dat));
                try
                {
                    // The request has one value per line: path, e-mail, writeable flag, expiration
                    // date, then the response path, which is prefixed so the API can recognise it.
                    File.WriteAllLines(Path.Combine(TransFolderPathAPI, "APICreateLink-{0}".FormatWith(dat)), new[] { path, eMail, writeable.ToString(), experiationDate.ToString(), "ResponseFilePath:" + responsePath });
                    // Inside this branch ApiType is MSGraph, so the wait limit is 60, or 120 in
                    // debug mode.
                    int milliseconds = !Common.DebugModus ? ApiType == ApiKind.eAkte ? 240 : 60 : ApiType == ApiKind.eAkte ? 480 : 120;
                    (bool success, string[] responseLines) = CheckResponseAPI(responsePath, milliseconds, path);
                    if (success)
                    {
                        // Index 1 assumes the response has at least two lines; a shorter
                        // successful response throws here and goes through the catch, which
                        // returns null.
                        return responseLines[1];
                    }
                }
                catch (Exception ex)
                {
                    ProjectData.SetProjectError(ex);
                    // Only the timeout message gets a saved error and an administrator notice; any
                    // other exception is just shown.
                    if (ex.Message == Timeoutmsg)
                    {
                        ex.Save();
                        @"Die Freigabe konnte nicht erstellt werden!{0}Bitte wenden Sie sich an Ihren Administrator.".FormatWith("\r\n".Repeat(2)).ShowMsgBox();
                    }
                    else
                    {
                        ex.Show();
                    }
                    ProjectData.ClearProjectError();
                }

                // Reached after a failed response or a handled exception.
                url = null;
            }

            return url;
        }

        /// <summary>
        /// Asks the API to remove a sharing link and reports only the success flag from
        /// CheckResponseAPI; `dropped` stays false on a non-MSGraph API type or on any exception.
        /// </summary>
        public static bool DropSharepointLink(string path, string eMail, string webURL)
        {
            bool dropped = false;
            if (ApiType != ApiKind.MSGraph)
            {
                dropped = false;
            }
            else
            {
                CheckIfAPIIsRunning();
                string dat = DateAndTime.Now.ToString("dd.MM.yyyy H_mm_ss_fff");
                string responsePath = Path.Combine(TransFolderPathAPIResponse, "APIDropLink-{0}".FormatWith(dat));
                try
                {
                    // Unlike the create request, this sends the existing web URL in place of the
                    // flag and date, so the API can identify the link to remove.
                    File.WriteAllLines(Path.Combine(TransFolderPathAPI, "APIDropLink-{0}".FormatWith(dat)), new[] { path, eMail, webURL, "ResponseFilePath:" + responsePath });
                    int milliseconds = !Common.DebugModus ? ApiType == ApiKind.eAkte ? 240 : 60 : ApiType == ApiKind.eAkte ? 480 : 120;
                    // The response lines are ignored; only the success flag matters.
                    dropped = CheckResponseAPI(responsePath, milliseconds, path).Item1;
                }
                catch (Exception ex)
                {
                    ProjectData.SetProjectError(ex);
                    if (ex.Message == Timeoutmsg)
                    {
                        ex.Save();
                        @"Die Freigabe konnte nicht aufgehoben werden!{0}Bitte wenden Sie sich an Ihren Administrator.".FormatWith("\r\n").ShowMsgBox();
                    }
                    else
                    {
                        ex.Show();
                    }
                    ProjectData.ClearProjectError();
                }

            }

            return dropped;
        }

        /// <summary>
        /// Reads the current permissions of a path as PermissionSharepoint entries, one per
        /// response line after the first.
        /// </summary>
        public static IEnumerable<PermissionSharepoint> GetSharepointPermissions(string path)
        {
            string webUrl = default;

            DateTime expirationDate = default;
            string permissionId = default;
            IEnumerable<PermissionSharepoint> enumerable;
            if (ApiType != ApiKind.MSGraph)
            {
                enumerable = Enumerable.Empty<PermissionSharepoint>();
            }
            else
            {
                CheckIfAPIIsRunning();
                string dat = DateAndTime.Now.ToString("dd.MM.yyyy H_mm_ss_fff");
                string responsePath = Path.Combine(TransFolderPathAPIResponse, string.Format("APIGetPermissions-{0}", dat));
                try
                {
                    // The request holds only the path and the response location.
                    File.WriteAllLines(Path.Combine(TransFolderPathAPI, string.Format("APIGetPermissions-{0}", dat)), new[] { path, "ResponseFilePath:" + responsePath });
                    int milliseconds = !Common.DebugModus ? ApiType == ApiKind.eAkte ? 240 : 60 : ApiType == ApiKind.eAkte ? 480 : 120;
                    (bool success, string[] responseLines) = CheckResponseAPI(responsePath, milliseconds, path);
                    if (success)
                    {
                        var permissions = new List<PermissionSharepoint>();
                        // With a one-line response lastIndex is 0, the loop does not run, and the
                        // result is an empty list.
                        int lastIndex = checked(Enumerable.Count(responseLines) - 1);
                        for (int i = 1; i <= lastIndex; i = checked(i + 1))
                        {
                            // Reset for each line, so a missing or unparsable flag makes the entry
                            // read-only.
                            bool writeable = false;
                            // Split always returns at least one element, so the e-mail needs no
                            // guard, unlike the later fields.
                            string eMail = responseLines[i].Split(';')[0];
                            try
                            {
                                // Each field has its own try so a short or malformed line still
                                // yields an entry instead of aborting the whole list.
                                writeable = Conversions.ToBoolean(responseLines[i].Split(';')[1]);
                            }
                            catch (Exception ex)
                            {
                                ProjectData.SetProjectError(ex);
                                ProjectData.ClearProjectError();
                            }

                            try
                            {
                                webUrl = responseLines[i].Split(';')[2];
                            }
                            catch (Exception ex)
                            {
                                ProjectData.SetProjectError(ex);
                                ProjectData.ClearProjectError();
                            }

                            try
                            {
                                expirationDate = DateTime.Parse(responseLines[i].Split(';')[3]);
                            }
                            catch (Exception ex)
                            {
                                ProjectData.SetProjectError(ex);
                                ProjectData.ClearProjectError();
                            }

                            try
                            {
                                permissionId = responseLines[i].Split(';')[4];
                            }
                            catch (Exception ex)
                            {
                                ProjectData.SetProjectError(ex);
                                ProjectData.ClearProjectError();
                            }

                            // Every entry is marked readable, already shared and read-only,
                            // whatever its write flag is.
                            permissions.Add(new PermissionSharepoint
                            {
                                EMail = eMail,
                                CanWrite = writeable,
                                CanRead = true,
                                ExperiationDate = expirationDate,
                                Typ = PermissonTyp.Bereits_freigegeben,
                                PermissionID = permissionId,
                                ReadOnlyInt = true,
                                WebURL = webUrl
                            });
                        }

                        enumerable = permissions.AsEnumerable();
                    }
                    else
                    {
                        // An unsuccessful response is treated like no permissions.
                        enumerable = Enumerable.Empty<PermissionSharepoint>();
                    }
                }
                catch (Exception ex)
                {
                    ProjectData.SetProjectError(ex);
                    if (ex.Message == Timeoutmsg)
                    {
                        ex.Save();
                        @"Die Sharepointberechtigungen konnten nicht ausgelesen werden!{0}Bitte wenden Sie sich an Ihren Administrator.".FormatWith("\r\n".Repeat(2)).ShowMsgBox();
                    }
                    else
                    {
                        ex.Show();
                    }
                    ProjectData.ClearProjectError();
                    // After reporting the error, callers still get an empty sequence, never null.
                    enumerable = Enumerable.Empty<PermissionSharepoint>();
                }
                finally
                {
                    // Runs on success, failure and exception, so the response file is removed once
                    // it has been read; the create and drop methods do not do this here.
                    DeleteResponseFile(responsePath);
                }

            }

            return enumerable;
        }
    }
}
