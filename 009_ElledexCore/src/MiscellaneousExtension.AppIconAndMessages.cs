using System.Drawing;
using Microsoft.Win32;

namespace PGK.Extensions
{
    public static partial class MiscellaneousExtension
    {
        /// <summary>
        /// The icon of the program registered under App Paths for the name (e.g. "outlook.exe"); the image it
        /// was given where the program is not registered or has no icon.
        /// </summary>
        public static Image GetApplicationIconByRegAppPaths(this Image image, string appName)
        {
            try
            {
                using (var key = Registry.LocalMachine.OpenSubKey(@"SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\" + appName, false))
                {
                    var path = key?.GetValue("", "") as string;
                    if (!string.IsNullOrEmpty(path) && System.IO.File.Exists(path))
                    {
                        using (var icon = Icon.ExtractAssociatedIcon(path))
                            if (icon != null) return icon.ToBitmap();
                    }
                }
            }
            catch (System.Exception)
            {
            }
            return image;
        }

        /// <summary>Shows the messages (one a line) over the window; nothing when there are none.</summary>
        public static void ShowMsgBox(this System.Collections.Generic.IEnumerable<string> messages, System.Windows.Forms.IWin32Window owner)
        {
            var text = string.Join("\r\n", messages ?? new string[0]);
            if (text.Length > 0) Elledex.Core.ControlExtension.ShowMsgBox(owner, text);
        }
    }
}
