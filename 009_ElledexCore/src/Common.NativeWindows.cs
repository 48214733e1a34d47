/*
 * Wraps the user32 window calls so they run only on a Windows NT platform; elsewhere the calls
 * report false and the foreground window falls back to this program's active form. The Common part
 * adds the window-state enums and the placement struct the native call fills. It also adds helpers
 * that pass a ShowWindowEnum command as its int and log a failed placement query. RestoreWindow
 * reads the placement through those helpers, then issues ShowWindow commands.
 */
using System;
using System.Drawing;
using System.Runtime.InteropServices;

namespace Elledex.Core
{
    /// <summary>
    /// The Windows (user32) calls that bring a program's window to the front. Where user32 is missing (Mono off
    /// Windows) the foreground window is this program's active form, and another program's window is left alone.
    /// </summary>
    internal static class NativeWindowMethods
    {
        [DllImport("user32.dll", EntryPoint = "GetForegroundWindow")]
        private static extern IntPtr NativeGetForegroundWindow();

        [DllImport("user32.dll", EntryPoint = "SetForegroundWindow")]
        [return: MarshalAs(UnmanagedType.Bool)]
        private static extern bool NativeSetForegroundWindow(IntPtr hWnd);

        [DllImport("user32.dll", EntryPoint = "ShowWindow")]
        [return: MarshalAs(UnmanagedType.Bool)]
        private static extern bool NativeShowWindow(IntPtr hWnd, int nCmdShow);

        /// <summary>
        /// SetLastError lets Marshal.GetLastWin32Error in GetWindowPlacementWithLogging read this
        /// call's own error code.
        /// </summary>
        [DllImport("user32.dll", EntryPoint = "GetWindowPlacement", SetLastError = true)]
        [return: MarshalAs(UnmanagedType.Bool)]
        private static extern bool NativeGetWindowPlacement(IntPtr hWnd, ref Common.WINDOWPLACEMENT lpwndpl);

        /// <summary>
        /// Computed once when the type initialises; on any platform but Win32NT every wrapper below
        /// skips native code.
        /// </summary>
        private static readonly bool hasUser32 = Environment.OSVersion.Platform == PlatformID.Win32NT;

        /// <summary>
        /// Off Windows this returns the active form's handle, or IntPtr.Zero when no form of this
        /// program is active.
        /// </summary>
        internal static IntPtr GetForegroundWindow() =>
            hasUser32 ? NativeGetForegroundWindow() : System.Windows.Forms.Form.ActiveForm?.Handle ?? IntPtr.Zero;

        /// <summary>
        /// The &amp;&amp; short-circuits, so without user32 the native call is never made and the
        /// result is false.
        /// </summary>
        internal static bool SetForegroundWindow(IntPtr hWnd) => hasUser32 && NativeSetForegroundWindow(hWnd);

        internal static bool ShowWindow(IntPtr hWnd, int nCmdShow) => hasUser32 && NativeShowWindow(hWnd, nCmdShow);

        internal static bool GetWindowPlacement(IntPtr hWnd, ref Common.WINDOWPLACEMENT lpwndpl) =>
            hasUser32 && NativeGetWindowPlacement(hWnd, ref lpwndpl);
    }

    public static partial class Common
    {
        /// <summary>Brings this program's window of the handle to the front with the focus.</summary>
        public static void SetFocus(IntPtr handle)
        {
            var control = System.Windows.Forms.Control.FromHandle(handle);
            // FromHandle gives null for a handle outside this program, so such a window is left as
            // it is.
            if (control is System.Windows.Forms.Form form)
                form.Activate();
            else
                control?.Focus();
        }

        /// <summary>The state a window is in (WINDOWPLACEMENT.showCmd).</summary>
        public enum GetWindowEnum
        {
            Hide = 0,
            ShowNormal = 1,
            ShowMinimized = 2,
            ShowMaximized = 3
        }

        /// <summary>The commands of ShowWindow.</summary>
        public enum ShowWindowEnum
        {
            Hide = 0,
            ShowNormal = 1,
            ShowMinimized = 2,
            ShowMaximized = 3,
            /// <summary>
            /// Maximize shares the value 3 with ShowMaximized, so both send the same command.
            /// </summary>
            Maximize = 3,
            ShowNormalNoActivate = 4,
            Show = 5,
            Minimize = 6,
            ShowMinNoActivate = 7,
            ShowNoActivate = 8,
            Restore = 9,
            ShowDefault = 10,
            ForceMinimized = 11
        }

        /// <summary>
        /// Sequential layout keeps the field order the native call expects; length must hold the
        /// struct size before the call, as RestoreWindow sets it.
        /// </summary>
        [StructLayout(LayoutKind.Sequential)]
        public struct WINDOWPLACEMENT
        {
            public int length;
            public int flags;
            public GetWindowEnum showCmd;
            public Point ptMinPosition;
            public Point ptMaxPosition;
            public Rectangle rcNormalPosition;
        }

        private static bool ShowWindow(IntPtr hWnd, ShowWindowEnum command) => NativeWindowMethods.ShowWindow(hWnd, (int)command);

        /// <summary>The window's placement; a failure is written to the log.</summary>
        private static bool GetWindowPlacementWithLogging(IntPtr hWnd, ref WINDOWPLACEMENT placement)
        {
            bool result = NativeWindowMethods.GetWindowPlacement(hWnd, ref placement);
            // A false result also comes without user32, so a warning is logged there too.
            if (!result)
                NLog.LogManager.GetCurrentClassLogger().Warn("GetWindowPlacement failed: {0}", Marshal.GetLastWin32Error());
            return result;
        }
    }
}
