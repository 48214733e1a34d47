using System;
using System.IO;

namespace Elledex.Core
{
    public static partial class APIOI
    {
        /// <summary>Asks the API bridge (007) to end: an "APIShutdown" request file in its transfer folder.</summary>
        public static void Shutdown()
        {
            if (!Directory.Exists(TransFolderPathAPI)) return;
            File.WriteAllText(Path.Combine(TransFolderPathAPI, "APIShutdown-" + DateTime.Now.ToString("dd.MM.yyyy H_mm_ss_fff")), "");
        }
    }
}
