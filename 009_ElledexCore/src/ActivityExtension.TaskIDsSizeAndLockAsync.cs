/*
 * Extension methods on ActivityItem that share no state and need no call order. One joins selected
 * entry IDs into a comma-separated list, one warns the user when the item is too large, one reads
 * a user property by name, and one starts an activity lock keyed by the task ID.
 */
using System;
using System.Diagnostics.CodeAnalysis;
using System.Linq;
using System.Windows.Forms;
using Elledex.Core.Items;
using Microsoft.VisualBasic;
using DataRow = System.Data.DataRow;
using PostSharp.Patterns.Diagnostics;
using Object = System.Object;

namespace Elledex.Core
{
    public static partial class ActivityExtension
    {
        [LogAllExceptionsAspect]
        public static string GetOITaskIDsFolge(this ActivityItem obj)
        {
            try
            {
                var success = string.Empty;

                // Any exception during the loop is saved and swallowed, so the caller gets the IDs
                // collected up to that point.
                try
                {
                    foreach (var entry in obj.ActivityEntries)
                    {
                        // Only entries of type StornoNewActivity whose ID is non-blank and starts
                        // with "T" are taken.
                        if (entry.Type == ActivityEntry.ActivityEntryType.StornoNewActivity && (entry.ElledexID.IsNotEmptyOrWhiteSpace() && entry.ElledexID.StartsWith("T")))
                        {
                            // A comma goes only between IDs: entries "T1" then "T2" give "T1,T2".
                            if (success.IsNotEmptyOrWhiteSpace())
                            {
                                success += "," + entry.ElledexID;
                            }
                            else
                            {
                                success = entry.ElledexID;
                            }
                        }
                    }
                }
                catch (Exception ex)
                {
                    ex.Save();
                }

                return success;
            }
            finally {}
        }

        [LogAllExceptionsAspect]
        public static void CheckSizeAndShowWarningIfToBig(this ActivityItem obj)
        {
            try
            {
                // The comparison is strict, so a size of exactly 5000000 shows no warning.
                if (obj.Size > 5000000)
                {
                    "Der Vorgang ist sehr groß!{0}{0}Bitte erstellen Sie einen Folgevorgang und erstellen hier nach Möglichkeit keine weiteren Einträge.".FormatWith("\r\n").ShowMsgBox(MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                }
            }
            finally {}
        }

        [LogAllExceptionsAspect]
        public static string GetUserpropertyValueByName(this ActivityItem obj, string valName)
        {
            try
            {
                string success;
                // There are three outcomes: null when there is no property table, an empty string
                // when no row matches or its value is null, and otherwise the value as text.
                if (obj.UserProperties.IsNull())
                {
                    success = null;
                }
                else
                {
                    // Doubling single quotes keeps the name inside the filter literal. If several
                    // rows match, the first one wins.
                    var prop = (dsUserProperties.UserPropertyRow)obj.UserProperties.Select("Name LIKE '{0}'".FormatWith(valName?.Replace("'", "''"))).FirstOrDefault();
                    if (prop.IsNull() || prop.Value is null)
                    {
                        success = string.Empty;
                    }
                    else
                    {
                        success = prop.Value.ToString();
                    }
                }

                return success;
            }
            finally {}
        }

        [LogAllExceptionsAspect]
        public static void LockAsync(this ActivityItem obj, bool doNotShowSplasScreen = false)
        {
            try
            {
                // The splash-screen flag is passed through unchanged.
                FileLock.LockAsync(FileLock.LockTyp.Activity, obj.OITaskID, doNotShowSplasScreen);
            }
            finally {}
        }
    }
}
