using Elledex.Core;
using Elledex.Core.Configuration;

namespace Elledex.Forms
{
    /// <summary>The user's own settings (UserConfig) in PropertyGridForm's property grid, saved when the form closes.</summary>
    public class UserConfigForm : PropertyGridForm
    {
        private readonly UserConfig userConfig;

        public UserConfigForm()
        {
            Text = "Benutzer Konfiguration";
            userConfig = UserConfig.Load(Common.LocalUserConfigPath);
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
