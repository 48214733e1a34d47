using Elledex.Core;
using Elledex.Core.Configuration;

namespace Elledex.Forms
{
    /// <summary>
    /// The user's own settings in PropertyGridForm's property grid: the program's user configuration
    /// (Common.OIConfigUser, which the main window saves too), saved when the form closes.
    /// </summary>
    public class UserConfigForm : PropertyGridForm
    {
        private readonly UserConfig userConfig;

        public UserConfigForm()
        {
            Text = "Benutzer Konfiguration";
            userConfig = Common.OIConfigUser ?? UserConfig.Load(Common.LocalUserConfigPath);
            PropertyGridControl1.SelectedObject = userConfig;
            FormClosed += (sender, e) => userConfig.Save();
        }

        public static void ShowUserConfig()
        {
            using (var form = new UserConfigForm())
            {
                form.ShowDialog();
            }
        }
    }
}
