using System;
using System.Diagnostics;
using System.IO;
using Elledex.Core.Items;

namespace Elledex.Core
{
    public partial class Documents
    {
        /// <summary>
        /// The SharePoint address (https) of a file or folder on the API drive, as the API's APIFileLink
        /// answer gives it; "" for a path elsewhere or when the API has none. open opens it: an Office
        /// file in its program (ms-word:/ms-excel:/ms-powerpoint: "ofe|u|" link), anything else in the
        /// browser; openBrowserAlways opens it, whatever it is, in the browser.
        /// </summary>
        public static string GetOrOpenSharePointPath(string path, bool open = false, bool openBrowserAlways = false, bool doNotShowErrors = false)
        {
            if (string.IsNullOrWhiteSpace(path) || !APIOI.CheckIfAPIDrive(path)) return "";
            string url;
            try
            {
                string dat = DateTime.Now.ToString("dd.MM.yyyy H_mm_ss_fff");
                string responsePath = Path.Combine((string)APIOI.TransFolderPathAPIResponse, "APIFileLink-" + dat);
                // One value per line: the path, whether an https link is wanted, the answer's path.
                File.WriteAllLines(Path.Combine((string)APIOI.TransFolderPathAPI, "APIFileLink-" + dat), new[] { path, true.ToString(), "ResponseFilePath:" + responsePath });
                var (answered, lines) = APIOI.CheckResponseAPI(responsePath, Common.DebugModus ? 120 : 60, path);
                // The answer is "OK" and the file list line "link;id;drive;…".
                if (!answered || lines.Length < 2 || lines[0] != "OK") return "";
                url = lines[1].Split(';')[0];
            }
            catch (Exception ex)
            {
                if (doNotShowErrors) ex.Save(); else ex.Show();
                return "";
            }

            if ((open || openBrowserAlways) && url.IsNotEmptyOrWhiteSpace())
            {
                string program = null;
                switch (Path.GetExtension(path).ToLower())
                {
                    case ".doc": case ".docx": case ".docm": case ".dot": case ".dotx": case ".dotm": program = "ms-word"; break;
                    case ".xls": case ".xlsx": case ".xlsm": case ".xlt": case ".xltx": case ".xltm": program = "ms-excel"; break;
                    case ".ppt": case ".pptx": case ".pptm": program = "ms-powerpoint"; break;
                }
                Process.Start(openBrowserAlways || program == null ? url : program + ":ofe|u|" + url);
            }
            return url;
        }

        /// <summary>Brings the window with this handle to the front; false when there is none.</summary>
        private static bool ActivateWindow(IntPtr handle)
        {
            try
            {
                return handle != IntPtr.Zero && NativeWindowMethods.SetForegroundWindow(handle);
            }
            catch (Exception)
            {
                // No window system that knows the handle (user32 missing).
                return false;
            }
        }

        /// <summary>
        /// Hands a finished document (built in a temp place) to the API drive as docPath; the temp
        /// file goes once the API has it and deleteSource is set. Throws when the hand-over fails.
        /// </summary>
        private static void SendMailComplete(FileInfo file, string docPath, bool deleteSource)
        {
            var result = APIOI.MoveToAPI(file.FullName, docPath);
            if (!result.Succsess)
                throw new FileNotFoundException("Es gab ein Problem beim Einfügen der Datei!" + (result.Errormsg.IsNotEmptyOrWhiteSpace() ? "\r\n" + result.Errormsg : ""), docPath);
            if (deleteSource)
                FileExtensions.DeleteIgnoreException(file);
        }
    }
}
