/*
 * Brings a running Outlook or Elledex.Application window in the current Windows session to the
 * foreground, checks whether the caller runs on the thread named "MainGUI", and appends file paths
 * to a deletion list. To focus Outlook it first tries the process found by name, and if that does
 * not succeed it scans every process for a matching name. These methods catch their errors and
 * report or save them rather than rethrowing.
 */
using System;
using System.Linq;
using System.Diagnostics;
using System.Threading;

namespace Elledex.Core
{
    #region Namespace direktives
    using static Microsoft.VisualBasic.Interaction;
    #endregion
        
    public static partial class Common
    {
        #region Methods Listening

        public static void SetOutlookApplicationFocus()
        {
            try
            {
                // The current foreground handle is read first so that a window already in front is
                // not restored again.
                IntPtr iHandle = NativeWindowMethods.GetForegroundWindow();
                bool sucessfullyrestored = false;

                // Filtering by SessionId leaves out Outlook instances of other sessions on the
                // same machine; when none match, p is null and the using block disposes nothing.
                using (Process p = Process.GetProcessesByName("Outlook")
                    .Where(pr => pr.SessionId == Process.GetCurrentProcess().SessionId)
                    .FirstOrDefault())
                {
                    // The window is restored before AppActivate, so a minimized window is shown
                    // again before it is activated.
                    if (p.IsNotNull() && p.MainWindowHandle != iHandle)
                    {
                        RestoreWindow(p.MainWindowHandle);

                        // Set as foreground window
                        AppActivate(p.Id);
                        sucessfullyrestored = true;
                    }
                    else if (p != null && p.MainWindowHandle == iHandle)
                    {
                        // A window that is already in front counts as success, so the fallback
                        // scan below is skipped.
                        sucessfullyrestored = true;
                    }
                }


                // If the window was not restored properly, try to find it a different way
                if (!sucessfullyrestored)
                {
                    // The fallback compares lowercased names with both "outlook" and "outlook.exe"
                    // and stops at the first match in this session, whether or not that window was
                    // already in front.
                    foreach (Process process in Process.GetProcesses())
                    {
                        try { _ = process.ProcessName; } catch (InvalidOperationException) { continue; } // ended since the list was taken: passed over
                        if (process.ProcessName.IsNotEmptyOrWhiteSpace() &&
                            process.SessionId == Process.GetCurrentProcess().SessionId &&
                            (String.Equals(process.ProcessName.ToLower(), "outlook.exe") || String.Equals(process.ProcessName.ToLower(), "outlook")))
                        {
                            if (process.MainWindowHandle == iHandle)
                            {
                                // Window in focus, do not have to does anything else
                                break;
                            }
                            else
                            {
                                RestoreWindow(process.MainWindowHandle);

                                // Set as foreground window
                                AppActivate(process.Id);
                                break;
                            }
                        }
                    }
                }
            }
            catch (ArgumentException)
            {
                // Process was not found, do nothing.
            }
            catch (Exception ex)
            {
                ShowError(ex);
            }
        }
        public static void SetElledexApplicationFocus()
        {
            try
            {

                // Only the first matching process of the current session is activated; if none is
                // found, nothing happens.
                var process = Process.GetProcessesByName("Elledex.Application").Where(pr => pr.SessionId == Process.GetCurrentProcess().SessionId).FirstOrDefault();
                if (process.IsNotNull())
                {
                    AppActivate(process.Id);
                }

            }
            catch (ArgumentException)
            {
                // Process was not found, do nothing.
            }
            catch (Exception ex)
            {
                ShowError(ex);
            }

        }
        #endregion

        #region Methods System

        /// <summary>
        /// Überprüft, ob der aktuelle Thread der Haupt-GUI-Thread ist.
        /// </summary>
        public static void EnsureMainGuiThread()
        {
            // An unnamed thread has a null Name, which also differs from "MainGUI" and is
            // reported.
            if (Thread.CurrentThread.Name != "MainGUI")
            {
                try
                {
                    // The exception is caught at once and handed to SaveIfDebugmodus, so it never
                    // reaches the caller and execution continues.
                    throw new InvalidOperationException("Dieser Code muss im Haupt-GUI-Thread ausgeführt werden!");
                }
                catch (Exception ex)
                {
                    MiscellaneousExtension.SaveIfDebugmodus(ex, "");
                }
            }
        }

        public static void WriteFilesForDeletion(string filePath)
        {
            try
            {
                // The true argument appends, so each call adds one CRLF-terminated line, and a
                // path passed twice appears twice.
                My.MyProject.Computer.FileSystem.WriteAllText(System.IO.Path.Combine(OIConfig.Documents.RootPath, "DeletedFiles.txt"), filePath + "\r\n", true);
            }
            catch (Exception ex)
            {
                // A failed write is saved together with the path that could not be recorded.
                ex.Save(filePath);
            }

        }
        #endregion
    }
}
