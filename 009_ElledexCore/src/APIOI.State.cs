using System;
using System.IO;
using System.Threading;
using Elledex.Transfer;

namespace Elledex.Core
{
    /// <summary>
    /// The bridge to the document API program (007 Elledex.API.MSGraph and its kin): requests are
    /// files written into the API's transfer folder, answers are files that the API writes to the
    /// response path named in the request.
    /// </summary>
    public static partial class APIOI
    {
        /// <summary>The API programs and modes; callers also name them Typ and compare them with APITyp.</summary>
        public enum ApiKind { API, MSGraph, eAkte, windream, Umfrage, CrmServerIntern, Sharepoint, WindreamProfessionel, DeviceCode, PKom, Elledex, FileSystem, Local }

        /// <inheritdoc cref="ApiKind"/>
        public static class Typ
        {
            public const ApiKind Sharepoint = ApiKind.Sharepoint;
            public const ApiKind WindreamProfessionel = ApiKind.WindreamProfessionel;
            public const ApiKind DeviceCode = ApiKind.DeviceCode;
            public const ApiKind PKom = ApiKind.PKom;
            public const ApiKind Elledex = ApiKind.Elledex;
            public const ApiKind FileSystem = ApiKind.FileSystem;
        }

        public static ApiKind ApiType { get; set; } = ApiKind.API;
        /// <summary>The same value as <see cref="ApiType"/>.</summary>
        public static ApiKind APITyp { get => ApiType; set => ApiType = value; }

        public const string Timeoutmsg = "Die API hat nicht rechtzeitig geantwortet.";
        public const string PräfixMsgOK = "OK";
        public const string PräfixMsgWarning = "Warning";
        public const string PräfixMsgErrorFile = "ErrorFile";

        public static string startupPathAPI { get; set; } = "";
        public static string FunctionModeKey { get; set; } = "";
        public static bool IsInitalized { get; private set; }
        public static bool inCompleteConfig { get; private set; }
        public static bool FileModeIsActive { get; set; }
        public static bool FileUploadModeIsActive { get; set; }
        public static bool FileModeBackupIsActive { get; set; }
        public static bool SearchIsActive { get; set; }
        public static bool VersionModeIsActive { get; set; }

        /// <summary>SharePoint Online: the configuration itself lies on an https address.</summary>
        public static bool IsSharepointOnlineModus =>
            Common.OIConfig?.ConfigPath?.StartsWith("https", StringComparison.OrdinalIgnoreCase) == true;

        /// <summary>The API's folder under the local working folder, as the API program lays it out: API\&lt;Kind&gt;.</summary>
        private static string APIFolder => Path.Combine(Common.GetLocalPath("API"), ApiType.ToString());
        /// <summary>Where the API reads requests: API\&lt;Kind&gt;\&lt;Kind&gt;OI.</summary>
        public static string TransFolderPathAPI => Path.Combine(APIFolder, ApiType + "OI");
        /// <summary>Where the API's answers are asked for: API\&lt;Kind&gt;\&lt;Kind&gt;API.</summary>
        public static string TransFolderPathAPIResponse => Path.Combine(APIFolder, ApiType + "API");
        public static string tmpFolderPath => Path.Combine(APIFolder, "Temp");
        /// <summary>The API program's configuration beside the global configuration, API\&lt;Kind&gt;\&lt;Kind&gt;.xml (007 reads API\MSGraph\MSGraph.xml).</summary>
        public static string APIConfigPathGlobal => Common.GetPublicPath(Path.Combine("API", ApiType.ToString(), ApiType + ".xml"));
        /// <summary>Its copy in the API's local folder, where the online start also puts it.</summary>
        public static string APIConfigPathLocal => Path.Combine(APIFolder, ApiType + ".xml");

        private static TransDataTask currTransData;

        /// <summary>
        /// Waits up to maxCount seconds for the API's answer file, then returns its lines and deletes
        /// it. Throws with <see cref="Timeoutmsg"/> when no answer comes.
        /// </summary>
        public static (bool, string[]) CheckResponseAPI(string responsePath, int maxCount, string path = "")
        {
            for (var i = 0; i <= maxCount; i++)
            {
                if (File.Exists(responsePath))
                {
                    string[] lines = null;
                    for (var tries = 0; lines == null; tries++)
                    {
                        try
                        {
                            lines = File.ReadAllLines(responsePath);
                        }
                        catch (IOException) when (tries < 10)
                        {
                            // The API may still be writing the file.
                            Thread.Sleep(100);
                        }
                    }
                    DeleteResponseFile(responsePath);
                    return (true, lines);
                }
                Thread.Sleep(1000);
            }
            throw new TimeoutException(Timeoutmsg);
        }

        private static void DeleteResponseFile(string responsePath)
        {
            try
            {
                File.Delete(responsePath);
            }
            catch (IOException)
            {
            }
        }

        /// <summary>The answer to a file handed to the API.</summary>
        public class MoveToAPIResult
        {
            public bool Succsess { get; set; }
            public string DocumentPath { get; set; }
            public string ForeignID { get; set; }
            /// <summary>Why the hand-over failed.</summary>
            public string Errormsg { get; set; }
        }

        /// <summary>One line of the API's file list: path;id;drive;created;user.</summary>
        public class FileListResult
        {
            public string FilePath { get; set; }
            public string FileName => Path.GetFileName(FilePath ?? "");
            public string SharepointFileId { get; set; }
            public string DriveID { get; set; }
            public DateTime CreatedDateTime { get; set; }
            public string CreatedByUser { get; set; }
            public DateTime LastModifiedDateTime { get; set; }
            public string LastModifiedByUser { get; set; }
        }

        public enum PermissonTyp { EMail, Bereits_freigegeben }

        /// <summary>A share of a SharePoint file.</summary>
        public partial class PermissionSharepoint
        {
            public string EMail { get; set; }
            public bool CanRead { get; set; }
            public bool CanWrite { get; set; }
            public DateTime ExperiationDate { get; set; }
            public PermissonTyp Typ { get; set; }
            public string PermissionID { get; set; }
            public bool ReadOnlyInt { get; set; }
            public string WebURL { get; set; }
            public bool Changed { get; set; }
        }
    }
}
