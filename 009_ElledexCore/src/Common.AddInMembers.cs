using System.IO;
using System.Windows.Forms;
using DevExpress.LookAndFeel;
using Elledex.Core.Configuration;

namespace Elledex.Core
{
    /// <summary>The members 012 (the Outlook add-in) calls on Common at its start and in its handlers.</summary>
    public static partial class Common
    {
        /// <summary>The versions under the names the add-in compares with.</summary>
        public static class OutlookVersionNumber
        {
            public const OutlookVersions Outlook2003 = OutlookVersions.Outlook2003;
            public const OutlookVersions Outlook2007 = OutlookVersions.Outlook2007;
        }

        /// <summary>The licence is the contacts-only module (no activities); false while no licence is read.</summary>
        public static bool IsContactModule => _licenceInfo != null && _licenceInfo.IsContactModule;

        public static string GetOIConfigPathFromRegisty() => Initializations.GetOIConfigPathFromRegisty();

        /// <summary>The local working folder; loads the local copy of the global configuration when none is loaded yet
        /// (the add-in then finds OIConfig set, or stays inactive).</summary>
        public static string GetLocalPath()
        {
            if (OIConfig == null && File.Exists(LocalConfigPath)) Initializations.LoadOIConfig();
            return LocalWorkingPath;
        }

        public static void LoadOIConfigUser() => OIConfigUser = UserConfig.Load(LocalUserConfigPath);

        /// <summary>The look of Elledex's windows: visual styles and the application's skin.</summary>
        public static void InitVisualStyles()
        {
            try
            {
                Application.EnableVisualStyles();
                UserLookAndFeel.Default.SetSkinStyle("The Bezier");
            }
            catch (System.Exception ex)
            {
                ex.Save();
            }
        }

        /// <summary>The error with a text of its own in front (shown or only saved).</summary>
        public static void ShowError(System.Exception ex, bool show, string DebugInfo, string text)
        {
            if (string.IsNullOrEmpty(text)) ShowError(ex, show, DebugInfo);
            else ShowError(text, ex, Microsoft.VisualBasic.MsgBoxStyle.Critical, DebugInfo, show);
        }

        public static DialogResult MsgBoxOI(string text, MessageBoxIcon icon) => MsgBoxOI(text, MessageBoxButtons.OK, icon);
        public static DialogResult MsgBoxOI(string text, MessageBoxButtons buttons, MessageBoxIcon icon) =>
            MessageBox.Show(text, "Outlook Elledex", buttons, icon);

        public static void ReleaseComObject<T>(ref T obj) where T : class => OutlookExtension.ReleaseCom(ref obj);
        public static void ReleaseCom<T>(ref T obj) where T : class => OutlookExtension.ReleaseCom(ref obj);
    }

    /// <summary>Releases a COM object (others are only dropped), as a call on the object (`item.ReleaseComObject()`);
    /// one overload per kind of object the add-in lets go of, so that an unqualified ReleaseCom(x) inside a class
    /// still reaches Common's.</summary>
    public static class ComObjectExtension
    {
        public static void ReleaseComObject(this Microsoft.Office.Interop.Outlook.OutlookItem obj) => Release(obj);
        public static void ReleaseComObject(this Microsoft.Office.Interop.Outlook.Categories obj) => Release(obj);
        public static void ReleaseComObject(this Microsoft.Office.Interop.Outlook.Category obj) => Release(obj);
        public static void ReleaseComObject(this Redemption.RDOSession obj) => Release(obj);
        public static void ReleaseComObject(this Redemption.RDOCategories obj) => Release(obj);
        public static void ReleaseComObject(this Redemption.RDOCategory obj) => Release(obj);
        public static void ReleaseComObject(this Redemption.RDOAddressBook obj) => Release(obj);
        public static void ReleaseComObject(this Redemption.RDORecipients obj) => Release(obj);
        public static void ReleaseComObject(this Redemption.RDORecipient obj) => Release(obj);
        public static void ReleaseComObject(this Redemption.RDOContactItem obj) => Release(obj);
        public static void ReleaseCom(this Redemption.RDOSession obj) => Release(obj);
        static void Release(object obj) => OutlookExtension.ReleaseComObject(ref obj);
    }
}
