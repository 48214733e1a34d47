/*
 * Sets up three user-side startup tasks: a file watcher that reloads the user configuration when
 * its file changes or appears, a conditional launch of a bundled printer installer, and an Outlook
 * roaming-signature registry toggle driven by Common.OIConfig. Each routine catches and discards
 * its own exceptions, so a failure is silent and startup carries on.
 */
using System;
using System.IO;
using System.Threading;
using Elledex.Transfer;
using Microsoft.Win32;
using PostSharp.Patterns.Diagnostics;
using Elledex.Core.My.Resources;
using System.Security.Cryptography;
using System.Diagnostics;
using System.Reflection;
using Microsoft.VisualBasic.CompilerServices;

namespace Elledex.Core
{
    public partial class Initializations
    {

        #region FSW FileSystemWatcher
        private void InitFSWUserConfig()
        {
            try
            {
                // Watches only the single user config file name inside the local working folder;
                // the watcher is kept in fswConfigUser so its Changed and Created events can reach
                // the handlers below.
                var watcher = new FileSystemWatcher();
                watcher.Path = Common.LocalWorkingPath;
                watcher.Filter = Resources.UserConfigXml;
                watcher.EnableRaisingEvents = true;
                fswConfigUser = watcher;
            }
            catch (Exception ex)
            {
            }
        }

        private void fswConfigUser_Changed(object sender, FileSystemEventArgs e)
        {
            try
            {
                // Waits one second on the event thread before reloading, so a file still being
                // written is less likely to be read partway; a failed load is swallowed and the
                // previous settings stay.
                System.Threading.Thread.Sleep(1000);
                LoadOIConfigUser();
            }
            catch (Exception ex)
            {
            }
        }
        private void fswConfigUser_Created(object sender, FileSystemEventArgs e)
        {
            try
            {
                System.Threading.Thread.Sleep(1000);
                LoadOIConfigUser();
            }
            catch (Exception ex)
            {
            }
        }
        #endregion FSW FileSystemWatcher

        private static void InitElledexPrinter()
        {
            try
            {
                // Runs the installer only when PDFCreator is present and
                // Elledex.Printer.Installer.exe sits beside the running assembly; it is started
                // with "/i" and not awaited.
                if (Common.IsPDFCreatorInstalled())
                {
                    string exec;
                    exec = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location);
                    exec = Path.Combine(exec, "Elledex.Printer.Installer.exe");
                    if (File.Exists(exec))
                    {
                        Process.Start(exec, "/i");
                    }
                }
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                ProjectData.ClearProjectError();
            }
        }

        private void DisableMSRoamingSignatures()
        {
            try
            {
                // Opens the Outlook Setup key in the 32-bit registry view; for example, if
                // GetOutlookVersion returns 16 the path is
                // Software\Microsoft\Office\16.0\Outlook\Setup. A missing key is skipped.
                using (Microsoft.Win32.RegistryKey key = Microsoft.Win32.RegistryKey.OpenBaseKey(Microsoft.Win32.RegistryHive.CurrentUser, Microsoft.Win32.RegistryView.Registry32).OpenSubKey(string.Format(@"Software\Microsoft\Office\{0}.0\Outlook\Setup", Common.GetOutlookVersion()), true))
                {
                    if (key is object)
                    {
                        // Enabled with the value present deletes it, disabled writes DWORD 1, and
                        // enabled with no value changes nothing. The non-short-circuit & reads the
                        // value even when disabled.
                        if (Common.OIConfig.EnableMSRoamingSignatures & key.GetValue("DisableRoamingSignaturesTemporaryToggle") is object)
                        {
                            key.DeleteValue("DisableRoamingSignaturesTemporaryToggle");
                        }
                        else if (!Common.OIConfig.EnableMSRoamingSignatures)
                        {
                            key.SetValue("DisableRoamingSignaturesTemporaryToggle", 1, Microsoft.Win32.RegistryValueKind.DWord);
                        }
                    }
                }

                // Repeats the same toggle in the 64-bit view; an exception in the 32-bit block
                // skips this one.
                using (Microsoft.Win32.RegistryKey key = Microsoft.Win32.RegistryKey.OpenBaseKey(Microsoft.Win32.RegistryHive.CurrentUser, Microsoft.Win32.RegistryView.Registry64).OpenSubKey(string.Format(@"Software\Microsoft\Office\{0}.0\Outlook\Setup", Common.GetOutlookVersion()), true))
                {
                    if (key is object)
                    {
                        if (Common.OIConfig.EnableMSRoamingSignatures & key.GetValue("DisableRoamingSignaturesTemporaryToggle") is object)
                        {
                            key.DeleteValue("DisableRoamingSignaturesTemporaryToggle");
                        }
                        else if (!Common.OIConfig.EnableMSRoamingSignatures)
                        {
                            key.SetValue("DisableRoamingSignaturesTemporaryToggle", 1, Microsoft.Win32.RegistryValueKind.DWord);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                ProjectData.ClearProjectError();
            }
        }
    }
}
