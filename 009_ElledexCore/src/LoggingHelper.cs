using System;
using System.Diagnostics;
using System.IO;
using NLog;
using NLog.Config;
using NLog.Targets;

namespace Elledex.Core
{
    /// <summary>
    /// The debug log: with /log or the user's DebugLogging setting, NLog writes every level into a
    /// file per program in the local log folder; the start-up deletes that folder when logging is off.
    /// </summary>
    public static class LoggingHelper
    {
        public const string LocalLogFolderName = "Logging";
        /// <summary>The folder older versions logged into.</summary>
        public const string LocalLogFolderNameOLD = "Log";

        /// <summary>Turns the log on; the file is named after fileName, else after the program.</summary>
        public static void InitLogging(string fileName)
        {
            string folder = Common.GetLocalPath(LocalLogFolderName);
            Directory.CreateDirectory(folder);
            if (string.IsNullOrWhiteSpace(fileName))
                fileName = Process.GetCurrentProcess().ProcessName;
            var config = new LoggingConfiguration();
            var file = new FileTarget("file")
            {
                FileName = Path.Combine(folder, Path.ChangeExtension(fileName, ".log")),
                Layout = "${longdate}|${level:uppercase=true}|${threadname}|${logger}|${message}${onexception:|${exception:format=tostring}}"
            };
            config.AddRuleForAllLevels(file);
            LogManager.Configuration = config;
        }

        /// <summary>Turns the log on when the user's setting asks for it.</summary>
        public static void CheckDebuggLogging(bool debugLogging)
        {
            if (debugLogging)
                InitLogging("");
        }
    }
}
