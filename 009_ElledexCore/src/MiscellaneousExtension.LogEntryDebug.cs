using System.Runtime.CompilerServices;
using Elledex.Core;

namespace PGK.Extensions
{
    public static partial class MiscellaneousExtension
    {
        /// <summary>A log entry written only in debug mode (011's DashboardController times its loading with it).</summary>
        public static void WriteLogEntryDebug<T>(this T obj, string txt = "", [CallerMemberName] string memberName = null, [CallerFilePath] string sourcefilePath = null, [CallerLineNumber] int sourceLineNumber = 0)
        {
            if (Common.DebugModus)
                obj.WriteLogEntry(txt, "elledex", memberName, sourcefilePath, sourceLineNumber);
        }
    }
}
