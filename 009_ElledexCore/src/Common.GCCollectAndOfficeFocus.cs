using System;
using System.Linq;
using System.Runtime.InteropServices;
using System.Threading.Tasks;
using Microsoft.VisualBasic;

namespace Elledex.Core
{
    public static partial class Common
    {
        // collect GC            
        public static void GCCollect(int delay = 0)
        {
            try
            {
                // The task body is empty, so after the delay nothing runs; delay is in
                // milliseconds, with zero starting at once.
                _ = System.Threading.Tasks.Task.Factory.StartNewDelayed(delay, () =>
                {
                });
            }
            catch (Exception ex)
            {
            }
        }


        // restore minimized window            
        public static void RestoreWindow(IntPtr hWnd)
        {
            // current window state                            
            var windowPlacement = new WINDOWPLACEMENT { length = Marshal.SizeOf(typeof(WINDOWPLACEMENT)) };

            // The placement reports the state the window is in now, so each branch picks how to
            // bring it back; any other state leaves the window untouched.
            GetWindowPlacementWithLogging(hWnd, ref windowPlacement);

            // normal or minimized
            if (windowPlacement.showCmd == GetWindowEnum.ShowNormal || windowPlacement.showCmd == GetWindowEnum.ShowMinimized)
            {
                ShowWindow(hWnd, ShowWindowEnum.Show);
                // Restore alone only un-minimises; Show first makes a hidden window visible so the
                // restore has something to act on.
                ShowWindow(hWnd, ShowWindowEnum.Restore);
            }
            // with maximized
            else if (windowPlacement.showCmd == GetWindowEnum.ShowMaximized)
            {
                ShowWindow(hWnd, ShowWindowEnum.Show);
                // A window that was maximised before minimising is shown maximised again, not
                // shrunk to its normal size.
                ShowWindow(hWnd, ShowWindowEnum.ShowMaximized);
            }
        }


        // set focus to word
        public static void SetWordApplicationFocus()
        {
            try
            {
                // get word process
                using var process = System.Diagnostics.Process.GetProcessesByName("WinWord").Where(s => s.MainWindowHandle != IntPtr.Zero).FirstOrDefault();
                // Only the first instance with a main window is used; a process with no visible
                // window has a zero handle and is skipped.
                if (process.IsNotNull())
                {
                    // restore if iconized
                    RestoreWindow(process.MainWindowHandle);

                    // set focus
                    Interaction.AppActivate(process.Id);
                }
            }
            catch (ArgumentException ex)
            {
                // ignore error "process does not exist"
            }
            catch (Exception ex)
            {
                // custom error handling
                // Errors other than the process having gone away are shown to the user.
                ShowError(ex, false, "");
            }
        }

        // set focus to excel
        public static void SetExcelApplicationFocus()
        {
            try
            {
                // get excel process
                using var process = System.Diagnostics.Process.GetProcessesByName("Excel").Where(s => s.MainWindowHandle != IntPtr.Zero).FirstOrDefault();
                if (process.IsNotNull())
                {
                    // restore if iconized
                    RestoreWindow(process.MainWindowHandle);

                    // set focus
                    Interaction.AppActivate(process.Id);
                }
            }
            catch (ArgumentException ex)
            {
                // ignore error "process does not exist"
            }
            catch (Exception ex)
            {
                // custom error handling
                ShowError(ex, false, "");
            }
        }
    }
}
