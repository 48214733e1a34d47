/*
 * Starts an external program set up for activities or contacts, filling its argument template with
 * the item's values, and unpacks the embedded icon archive into a local folder. ProcessStart picks
 * the path and arguments by item type, fixes the Program Files folder when the file is missing,
 * then replaces each placeholder with a value looked up in the dictionary built by
 * GetFullItemProps. InitalizeIconsJumplist rebuilds the Icons folder from scratch on each call. A
 * failed start is shown with the command; a failed icon extraction is ignored.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Diagnostics;
using System.IO;
using System.Runtime.CompilerServices;
using System.Text.RegularExpressions;
using DataObjectModel = Thinktecture.DataObjectModel.DataObject;
using DevExpress.Xpo;
using Elledex.Core.Items;
using Microsoft.VisualBasic.CompilerServices;

namespace Elledex.Core;

public static partial class Common
{
    public static void ProcessStart(DataObjectModel item, ActivityEntry? entry = null, String? searchTerm = null)
    {
        String? Arguments = null, filePath = null;
        try
        {
            if (item.IsOfType(typeof(Items.ActivityItem)))
            {
                Arguments = OIConfig.ProcessStartActivity.Arguments;
                filePath = OIConfig.ProcessStartActivity.FilePath;
            }
            else if (item.IsOfType(typeof(Items.ContactItem)))
            {
                Arguments = OIConfig.ProcessStartContact.Arguments;
                filePath = OIConfig.ProcessStartContact.FilePath;
            }
            else
            {
                Arguments = "";
                filePath = "";
            }

            // Items of any other type get an empty path, so nothing is started for them.
            if (filePath.IsNotEmptyOrWhiteSpace())
            {
                // Quotes are first added at both ends and then cut off, so a path written with or
                // without surrounding quotes ends up bare.
                filePath = filePath.EnsureStartsWith("\"").EnsureEndsWith("\"");
                filePath = filePath.Substring(1, filePath.Length - 2);
                // Only one switch between the two Program Files folders is tried; for example, a
                // missing C:\Program Files\App\a.exe becomes C:\Program Files (x86)\App\a.exe,
                // where 17 is the length of "c:\program files\".
                if (!File.Exists(filePath) && filePath.ToLower().StartsWith("c:\\program files"))
                    if (filePath.ToLower().StartsWith("c:\\program files (x86)"))
                        filePath = $"C:\\Program Files\\{filePath.Substring(22)}";
                    else if (filePath.ToLower().StartsWith("c:\\program files\\"))
                        filePath = $"C:\\Program Files (x86)\\{filePath.Substring(17)}";
                // If the file still does not exist, nothing is started and no message is shown.
                if (File.Exists(filePath))
                {
                    if (Arguments.IsNotEmptyOrWhiteSpace())
                    {
                        var props = GetFullItemProps(item);
                        // The placeholders are read from the unchanged template, because Arguments
                        // is rewritten while the matches are looped over.
                        var strToTest = Arguments;
                        if (searchTerm.IsNotEmptyOrWhiteSpace())
                            Arguments = Arguments.Replace("{SearchtermActivity}", searchTerm);

                        String? VarString = null;
                        // The name may hold letters, digits, underscores and dots, and an optional
                        // format follows in brackets; for example, {Beginn(yyyyMMdd)} gives
                        // varName "Beginn" and varFormat "yyyyMMdd".
                        foreach (Match match in Regex.Matches(strToTest, @"\{(?'varName'[\.\w\d]+)(\((?'varFormat'\w+)\)){0,1}\}"))
                        {
                            Object? VarObject = null;
                            var propName = match.Groups["varName"].Value;
                            var propFormat = match.Groups["varFormat"].Value;
                            // The value is looked up in this order: the task ID sequence of an
                            // activity; then, for an "ActivityEntry." prefix (14 characters), the
                            // rest of the name read from entry; then the dictionary key; then the
                            // same key with "Adr" in front. A name found in neither key is logged
                            // unless it starts with "UP".
                            if (propName == "OITaskIDsFolge" && item.IsOfType(typeof(Items.ActivityItem)))
                                VarObject = ((Items.ActivityItem)item).GetOITaskIDsFolge();
                            else if (propName.StartsWith("ActivityEntry.") && item.IsOfType(typeof(Items.ActivityItem)) && entry.IsNotNull())
                                VarObject = entry.GetPropertyValue(propName.Substring(14));
                            else
                                try
                                {
                                    var o = props[propName];
                                    if (o is not null)
                                        VarObject = (Object?)o;
                                }
                                catch (Exception exp)
                                {
                                    try
                                    {
                                        var o = props["Adr" + propName];
                                        if (o is not null)
                                            VarObject = o;
                                    }
                                    catch (Exception)
                                    {
                                        if (!propName.StartsWith("UP"))
                                            exp.Save($"VariablenName: {propName}");
                                    }
                                }

                            try
                            {
                                if (propFormat.IsNotEmptyOrWhiteSpace())
                                {
                                    // A format applies only to a DateTime; for any other value the
                                    // cast throws and the value stays unformatted.
                                    VarObject = ((DateTime)VarObject).ToString(propFormat);
                                }
                            }
                            catch (Exception exp)
                            {
                            }

                            try
                            {
                                VarString = Conversions.ToString(VarObject);
                            }
                            catch (Exception exp)
                            {
                            }

                            // Semicolons in a value become commas, and a null value is written as
                            // an empty string.
                            Arguments = Arguments.Replace(match.Value, VarString.IfEmpty("").Replace(";", ","));
                        }
                    }

                    if (DebugModus)
                        Arguments.WriteLogEntry(";Arguments");
                    Process.Start(filePath, Arguments.IfEmpty(""));
                }
            }
        }
        catch (Exception exp)
        {
            exp.Show($"Startbefehl: {filePath.IfEmpty("")} \\{Arguments.IfEmpty("")}");
        }
    }

    public static Dictionary<String, Object?> GetFullItemProps(DataObjectModel item)
    {
        Dictionary<String, Object?> ret;
        try
        {
            // Only a failure here reaches the caller. The sender and user-property steps below
            // ignore their own failures, so the base list is still returned.
            ret = Documents.GetItemPropList(item);

            try
            {
                String? VorgangZustaendig = null;
                try
                {
                    VorgangZustaendig = Conversions.ToString(item.GetValue("VorgangZustaendig"));
                }
                catch (Exception exp)
                {
                }

                // Sender fields come from the user named as responsible for the case when one is
                // set; otherwise the default sender is used.
                if (VorgangZustaendig.IsNotEmpty())
                {
                    var itm = MDB.GetUserFromName(VorgangZustaendig);
                    ret.AddRangeUnique(Documents.CreatePropsAbsender(itm));
                }
                else
                {
                    ret.AddRangeUnique(Documents.CreatePropsAbsender());
                }
            }
            catch (Exception exp)
            {
            }

            try
            {
                var UserPropTable = (dsUserProperties.UserPropertyDataTable)item.GetValue("UserProperties");
                if (UserPropTable.IsNotNull())
                    ret.AddRangeUnique(Documents.CreatePropsUserProperties(UserPropTable));
            }
            catch (Exception exp)
            {
            }

            return ret;
        }
        catch (Exception exp)
        {
            throw;
        }
    }

    public static void InitalizeIconsJumplist()
    {
        try
        {
            var OIpath = GetLocalPath("Icons");
            // The zip sits at a temporary path with a .zip extension. A file left at that path is
            // deleted first.
            var tempzipfile = new FileInfo(System.IO.Path.GetTempFileName()).ChangeExtension("zip").FullName;

            try
            {
                if (File.Exists(tempzipfile))
                    File.Delete(tempzipfile);
            }
            catch (Exception exp)
            {
            }

            try
            {
                // The old folder is removed completely, so icons that are no longer in the
                // resource do not remain.
                if (Directory.Exists(OIpath))
                    Directory.Delete(OIpath, true);
            }
            catch (Exception exp)
            {
            }

            Directory.CreateDirectory(OIpath);
            File.WriteAllBytes(tempzipfile, My.Resources.Resources.Icons);
            DevExpress.Compression.ZipArchive.CatchExceptions = true;
            using (var zipFile = DevExpress.Compression.ZipArchive.Read(tempzipfile))
            {
                zipFile.Extract(OIpath, DevExpress.Compression.AllowFileOverwriteMode.Allow);
            }
            // If any earlier step throws, the whole method stops silently and this delete is
            // skipped.
            File.Delete(tempzipfile);
        }

        catch (Exception exp)
        {
        }
    }
}
