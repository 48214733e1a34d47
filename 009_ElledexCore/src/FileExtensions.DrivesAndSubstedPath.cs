using System;
using System.IO;
using System.Text;

namespace Elledex.Core
{
    public static partial class FileExtensions
    {
        /// <summary>
        /// Check whether the source and destination drives are local and equal, in case the paths are substed
        /// </summary>
        public static bool IsSourceAndDestinationDriveLocalAndEqual(FileInfo file, string destination)
        {
            return IsSourceAndDestinationDriveLocalAndEqual(file.FullName, destination);
        }

        /// <summary>
        /// Check whether the source and destination drives are local and equal, in case the paths are substed
        /// </summary>
        public static bool IsSourceAndDestinationDriveLocalAndEqual(string source, string destination)
        {
            var drive = Path.GetPathRoot(GetRealPathFromSubstedPath(source));
            // Only roots whose second character is a colon count as local drives, so UNC roots
            // and a Unix root "/" return false here.
            if (drive.IsEmptyOrWhiteSpace() || drive.Length < 2 || drive[1].ToString() != ":")
                return false;

            var destinationDrive = Path.GetPathRoot(GetRealPathFromSubstedPath(destination));
            if (destinationDrive.IsEmptyOrWhiteSpace())
                return false;
            // Roots are compared ignoring case, so "C:\" and "c:\" match.
            return destinationDrive[1].ToString() == ":" && drive.Equals(destinationDrive, StringComparison.CurrentCultureIgnoreCase);
        }

        /// <summary>The target of an MS-DOS device name such as "X:".</summary>
        [System.Runtime.InteropServices.DllImport("kernel32.dll", CharSet = System.Runtime.InteropServices.CharSet.Unicode)]
        private static extern uint QueryDosDevice(string lpDeviceName, StringBuilder lpTargetPath, int ucchMax);

        /// <summary>
        /// Converts a path from a substeded drive to a real path
        /// </summary>
        /// <param name="path">The path to convt</param>
        /// <returns>The converted path</returns>
        public static string GetRealPathFromSubstedPath(string path)
        {
            var result = path;
            var tempStringBuilder = new StringBuilder(250);
            // The root is trimmed to a bare drive letter and colon, e.g. "X:\" becomes "X:"; the
            // buffer capacity and the passed size are both 250.
            try
            {
                QueryDosDevice(Path.GetPathRoot(result).Replace("\\", ""), tempStringBuilder, 250);
            }
            catch (EntryPointNotFoundException)
            {
                // A system without MS-DOS device names (Mono off Windows) has no substed drives.
            }
            // Only a result with the "\??\" prefix is treated as a mapped drive; for any other
            // result the path is returned unchanged.
            if (tempStringBuilder.ToString().Contains("\\??\\"))
                result = Path.Combine(tempStringBuilder.ToString().Remove(0, 4), result.Replace(Path.GetPathRoot(result), ""));
            return result;
        }

        /// <summary>
        /// Create a FileInfo instance to avoid Execution Engine Exceptions with .Length due to subst.
        /// </summary>
        public static FileInfo CreateFileInfo(this string fileName)
        {
            return new FileInfo(fileName);
        }
    }   // FileExtensions
}
