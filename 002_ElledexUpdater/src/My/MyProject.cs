/*
 * Each accessor creates its object on first use and returns that same instance on every later
 * call. MyForms does the same for frmUpdater, and MySettingsProperty forwards to
 * MySettings.Default without holding anything itself.
 */
namespace Elledex.Updater.My
{
    // The members of VB's My module that this program calls: My.Application, My.Computer, My.Forms, My.Settings.
    [global::System.CodeDom.Compiler.GeneratedCode("MyTemplate", "11.0.0.0")]
    [global::Microsoft.VisualBasic.HideModuleName()]
    [global::Microsoft.VisualBasic.CompilerServices.StandardModule()]
    internal static class MyProject
    {
        private static MyApplication _application;
        private static global::Microsoft.VisualBasic.Devices.Computer _computer;
        private static MyForms _forms;

        internal static MyApplication Application
        {
            get { return _application ?? (_application = new MyApplication()); }
        }

        internal static global::Microsoft.VisualBasic.Devices.Computer Computer
        {
            get { return _computer ?? (_computer = new global::Microsoft.VisualBasic.Devices.Computer()); }
        }

        internal static MyForms Forms
        {
            get { return _forms ?? (_forms = new MyForms()); }
        }

        internal sealed class MyForms
        {
            private global::Elledex.Updater.frmUpdater _frmUpdater;

            public global::Elledex.Updater.frmUpdater frmUpdater
            {
                get
                {
                    // Once the form has been disposed, for example after a modeless form is
                    // closed, a new instance is built, so callers never get a form that can no
                    // longer be shown.
                    if (_frmUpdater == null || _frmUpdater.IsDisposed)
                        _frmUpdater = new global::Elledex.Updater.frmUpdater();
                    return _frmUpdater;
                }
            }
        }
    }

    [global::Microsoft.VisualBasic.HideModuleName()]
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    [global::Microsoft.VisualBasic.CompilerServices.StandardModule()]
    internal sealed class MySettingsProperty
    {
        [global::System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")]
        internal static global::Elledex.Updater.My.MySettings Settings
        {
            get
            {
                // No settings object is created here; every access goes to the Default instance.
                return global::Elledex.Updater.My.MySettings.Default;
            }
        }
    }
}
