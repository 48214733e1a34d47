namespace Elledex.Core
{
    public static partial class Common
    {
        /// <summary>Whether the user may plan resources (licensed and granted; 008 sets it at the start).</summary>
        public static bool ModulResources { get; set; }

        /// <summary>Whether the hint on missing document filters (IFilter) was shown in this session.</summary>
        public static bool MsgIFilterShown { get; set; }

        /// <summary>Brings the program's main window, the dashboard, to the front.</summary>
        public static void ShowDashboard()
        {
            if (MainForm == null || MainForm.IsDisposed) return;
            if (MainForm.WindowState == System.Windows.Forms.FormWindowState.Minimized) MainForm.WindowState = System.Windows.Forms.FormWindowState.Normal;
            MainForm.Show();
            MainForm.Activate();
        }
    }
}
