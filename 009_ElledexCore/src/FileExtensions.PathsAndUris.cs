/*
 * Path and URI helpers that add folders to paths, keep a path's last segments, build and compare
 * Uri values, and copy a directory to a target given as a string.
 */
using Microsoft.VisualBasic;
using System;
using System.IO;
using System.Linq;

namespace Elledex.Core
{
    public static partial class FileExtensions
    {
        /// <summary>The path with the folder added as its last level.</summary>
        public static string AddDir(this string path, string directory) => path.TrimEnd('\\') + "\\" + directory.Trim('\\');

        public static string GetPathSegments(this string path, int lastSegmentsCount = 2)
        {
            // The verbatim separator holds two backslash characters.
            var pathSegments = path.IfEmpty("").Split(@"\\");

            // A request above the segment count takes all segments, and one below 1 takes a single
            // segment.
            if (pathSegments.Length < lastSegmentsCount)
            {
                lastSegmentsCount = pathSegments.Length;
            }
            else if (lastSegmentsCount < 1)
            {
                lastSegmentsCount = 1;
            }

            // Reversing, taking, then reversing again keeps the last segments in their original
            // order.
            return pathSegments.AsEnumerable().Reverse()
                .Take(lastSegmentsCount)
                .Reverse()
                .ToCSV('\\');
        }

        /// <summary>
        /// Erstellt eine Uri aus einem Dateinamen.
        /// </summary>
        /// <remarks>
        /// RelativeOrAbsolute bedeutet, dass der Pfad nicht ungültig ist, wenn Teile davon fehlen. (Keine Fehlermeldung)
        /// </remarks>
        public static Uri GetUri(string path)
        {
            // A failed parse leaves result null, which is returned without throwing.
            Uri.TryCreate(path, UriKind.RelativeOrAbsolute, out var result);

            return result;
        }

        public static bool Compare(Uri uri1, Uri uri2, UriComponents partsToCompare = UriComponents.AbsoluteUri, UriFormat compareFormat = UriFormat.Unescaped, StringComparison comparisonType = StringComparison.CurrentCultureIgnoreCase)
        {
            // Uri.Compare yields 0 when the chosen components match.
            return Uri.Compare(uri1, uri2, partsToCompare, compareFormat, comparisonType) == 0;
        }


        public static void CopyTo(this DirectoryInfo sourceDirectory, string targetDirectory, OverwriteOption overwriteOption)
        {
            // Wraps the path in a DirectoryInfo and delegates to that overload.
            CopyTo(sourceDirectory, new DirectoryInfo(targetDirectory), overwriteOption);
        }
    }
}
