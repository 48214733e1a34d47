/*
 * Walks up from the current directory to the first folder holding Elledex.sln and gives that
 * folder and its bin subfolder.
 */
using System.IO;

namespace Elledex.Tests
{
    /// <summary>Where the build puts the programs: the repository's bin/ folder.</summary>
    internal static class TestPaths
    {
        public static string Root
        {
            get
            {
                var dir = new DirectoryInfo(Directory.GetCurrentDirectory());
                while (dir != null && !File.Exists(Path.Combine(dir.FullName, "Elledex.sln")))
                    dir = dir.Parent;
                // Null when no ancestor holds the solution; Bin then passes null to Path.Combine,
                // which throws.
                return dir?.FullName;
            }
        }

        public static string Bin => Path.Combine(Root, "bin");
    }
}
