namespace Elledex.Common.Extensions.My
{
    [global::Microsoft.VisualBasic.HideModuleName()]
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    [global::Microsoft.VisualBasic.CompilerServices.StandardModule()]
    internal sealed class MySettingsProperty
    {
        [global::System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")]
        internal static global::Elledex.Common.Extensions.My.MySettings Settings
        {
            get
            {
                return global::Elledex.Common.Extensions.My.MySettings.Default;
            }
        }
    }
}
