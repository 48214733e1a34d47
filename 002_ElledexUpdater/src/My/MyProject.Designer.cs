#pragma warning disable 1591

namespace Elledex.Updater.My
{
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("MyTemplate", "11.0.0.0")]
    [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Never)]
    internal class MyApplication : global::Microsoft.VisualBasic.ApplicationServices.WindowsFormsApplicationBase
    {
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("MyTemplate", "11.0.0.0")]
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoOptimization
                    | global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        [global::System.Diagnostics.DebuggerHidden()]
        [global::System.STAThreadAttribute()]
        internal static void Main(string[] Args)
        {
            global::System.Windows.Forms.Application.SetCompatibleTextRenderingDefault(global::Microsoft.VisualBasic.ApplicationServices.WindowsFormsApplicationBase.UseCompatibleTextRendering);
            global::Elledex.Updater.My.MyProject.Application.Run(Args);
        }
        [global::System.Diagnostics.DebuggerStepThrough()]
        public MyApplication() : 
                base(global::Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
        {
            this.Startup += new global::Microsoft.VisualBasic.ApplicationServices.StartupEventHandler(this.MyApplication_Startup);
            this.UnhandledException += new global::Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventHandler(this.MyApplication_UnhandledException);
            this.IsSingleInstance = true;
            this.EnableVisualStyles = true;
            this.SaveMySettingsOnExit = true;
            this.ShutdownStyle = global::Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses;
        }
        [global::System.Diagnostics.DebuggerStepThrough()]
        protected override void OnCreateMainForm()
        {
            this.MainForm = global::Elledex.Updater.My.MyProject.Forms.frmUpdater;
        }
        private void MyApplication_Startup(
                    object sender,
                    global::Microsoft.VisualBasic.ApplicationServices.StartupEventArgs e)
        {
            try
            {
                if (System.IO.Directory.Exists(@"C:\WINDOWS\SysWow64") == true)
                {
                    var RegKey = global::Microsoft.Win32.RegistryKey.OpenBaseKey(
                        Microsoft.Win32.RegistryHive.LocalMachine,
                        Microsoft.Win32.RegistryView.Registry64).OpenSubKey(
                        @"Software\Pelnenix Software\Outlook Elledex");
                    if (RegKey != null)
                        if (global::Microsoft.VisualBasic.CompilerServices.Operators.ConditionalCompareObjectEqual(RegKey.GetValue("OIDeactivate"), true, false))
                        {
                            return;
                        }
                }
                else
                {
                    var RegKey = global::Microsoft.Win32.RegistryKey.OpenBaseKey(
                        Microsoft.Win32.RegistryHive.LocalMachine,
                        Microsoft.Win32.RegistryView.Registry32).OpenSubKey(
                        @"Software\Pelnenix Software\Outlook Elledex");
                    if (RegKey != null)
                        if (global::Microsoft.VisualBasic.CompilerServices.Operators.ConditionalCompareObjectEqual(RegKey.GetValue("OIDeactivate"), true, false))
                        {
                            return;
                        }
                }
            }
            catch (global::System.Exception ex)
            {
                global::Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(ex);
                global::Microsoft.VisualBasic.CompilerServices.ProjectData.ClearProjectError();
            }
            using (var RegKey = global::Elledex.Updater.My.MyProject.Computer.Registry.CurrentUser.OpenSubKey(
                @"Software\Outlook Elledex"))
            {
                try
                {
                    if (RegKey != null)
                        if (global::Microsoft.VisualBasic.CompilerServices.Operators.ConditionalCompareObjectEqual(RegKey.GetValue("OIDeactivate"), true, false))
                        {
                            return;
                        }
                }
                catch (global::System.Exception ex)
                {
                    global::Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(ex);
                    global::Microsoft.VisualBasic.CompilerServices.ProjectData.ClearProjectError();
                }
            }
            bool AtUpdate = Elledex.Updater.Updater.CheckForUpdates(false);
            if (AtUpdate == false)
            {
                bool silentmode = false;
                foreach ( string s in CommandLineArgs)
                {
                    if (s.Contains("silent"))
                    {
                        silentmode = true;
                        break;
                    }
                }
                if (silentmode == false) Microsoft.VisualBasic.Interaction.MsgBox(
                    "Bereits aktuellste Version installiert!",
                    global::Microsoft.VisualBasic.MsgBoxStyle.OkOnly, null);
            }
            e.Cancel = true;
        }
        private void MyApplication_UnhandledException(
                    object sender,
                    global::Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs e)
        {
            e.ExitApplication = true;
        }
    }
}
namespace Elledex.Updater.My
{
    [global::System.Runtime.CompilerServices.CompilerGeneratedAttribute()]
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "16.6.0.0")]
    [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
    internal sealed class MySettings : global::System.Configuration.ApplicationSettingsBase
    {
        private static bool addedHandler;

        private static MySettings defaultInstance = ((MySettings)(global::System.Configuration.ApplicationSettingsBase.Synchronized(new MySettings())));

        private static object addedHandlerLockObject = new object();

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        private static void AutoSaveSettings(object sender, global::System.EventArgs e)
        {
            if (global::Elledex.Updater.My.MyProject.Application.SaveMySettingsOnExit)
            {
                global::Elledex.Updater.My.MySettingsProperty.Settings.Save();
            }
        }
        public static MySettings Default
        {
            get
            {
                if (!addedHandler)
                {
                    object lockObject = addedHandlerLockObject;
                    global::Microsoft.VisualBasic.CompilerServices.ObjectFlowControl.CheckForSyncLockOnValueType(lockObject);
                    bool lockTaken = false;
                    try
                    {
                        global::System.Threading.Monitor.Enter(lockObject, ref lockTaken);
                        if (!addedHandler)
                        {
                            global::Elledex.Updater.My.MyProject.Application.Shutdown += new global::Microsoft.VisualBasic.ApplicationServices.ShutdownEventHandler(MySettings.AutoSaveSettings);
                            addedHandler = true;
                        }
                    }
                    finally
                    {
                        if (lockTaken)
                        {
                            global::System.Threading.Monitor.Exit(lockObject);
                        }
                    }
                }
                return defaultInstance;
            }
        }

        [global::System.Configuration.ApplicationScopedSettingAttribute()]
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("https://downloads.example/software/oi/OutlookElledexUpdate.txt")]
        public string URLUpdateTXT
        {
            get
            {
                return ((string)(this["URLUpdateTXT"]));
            }
        }

        [global::System.Configuration.ApplicationScopedSettingAttribute()]
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("https://downloads.example/software/oi/V{0}/OutlookElledexSetup.msi")]
        public string URLUpdateSetup
        {
            get
            {
                return ((string)(this["URLUpdateSetup"]));
            }
        }
    }
}
#pragma warning restore 1591
