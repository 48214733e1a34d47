/*
 * Stores each form's client size, location and window state in an XML file named after the form,
 * and restores them later. GetFormSettingsPath picks the local or public FormSettings folder and
 * adds a "Touch" prefix in DevExpress touch UI mode, so touch and normal layouts are kept apart.
 * Load and save use the local path and swallow every exception, so a bad file leaves the form as
 * it is.
 */
using PGK.Extensions;
using Elledex.Core;
using PostSharp.Aspects;
using PostSharp.Patterns.Diagnostics;
using System;
using System.Windows.Forms;
using System.IO;
using DevExpress.LookAndFeel;
using DevExpress.XtraEditors;


namespace Elledex.Forms
{
   public static partial class FormSettingsExtensions
    {
        /// <summary>
        /// Only the local folder is created when missing; the public path is returned unchecked.
        /// </summary>
        public static string GetFormSettingsFolderPath(bool globalPath = false)
        {
            var path = Common.GetLocalPath("FormSettings");

            if (globalPath == true)
            {
                path = Common.GetPublicPath("FormSettings");
            }

            if (Directory.Exists(path) == false && globalPath == false)
            {
                Directory.CreateDirectory(path);
            }

            return path;
        }

        public static string GetFormSettingsPath(Form form, bool globalPath = false)
        {

            var touch = "";

		   	if(WindowsFormsSettings.TouchUIMode == TouchUIMode.True)
		   	{
		   		touch = "Touch";
			   }

            // Example: a form named MainForm in touch mode maps to TouchMainForm.xml.
            return Path.Combine(GetFormSettingsFolderPath(globalPath), $"{touch}{form.Name}.xml");
        }

        public static void LoadFormSettings(this Form form)
        {
			try
			{
				var path = GetFormSettingsPath(form);

				if (WindowsFormsSettings.TouchUIMode == TouchUIMode.True)
				{
					form.WindowState = FormWindowState.Maximized;
				}

				if (File.Exists(path))
				{
					var result = new FormSettings();

					SerializationExtension.LoadFromFile(ref result, path);

					if (result.WindowsState == FormWindowState.Maximized)
					{
						// A saved 800x600 maximized layout is restored as 799x599.
						form.ClientSize = new System.Drawing.Size(result.ClientSize.Width - 1, result.ClientSize.Height - 1);
					}
					else
					{
						form.ClientSize = result.ClientSize;
					}

					form.Location = result.Location;
					form.WindowState = result.WindowsState;

				}

			}
			catch (Exception)
			{

			}
        }


        public static void SaveFormSettings(this Form form)
        {
			try
			{
				// Touch mode never saves, matching the forced maximize on load.
				if (WindowsFormsSettings.TouchUIMode == TouchUIMode.True)
				{
					return;
				}

				// Minimized forms are skipped so their size and location are not stored.
				if(form.IsNotNull() == true && form.WindowState != FormWindowState.Minimized)
				{
					var settings = new FormSettings();

					settings.ClientSize = form.ClientSize;
					settings.Location = form.Location;
					settings.WindowsState = form.WindowState;

					settings.SaveToFile(GetFormSettingsPath(form)); 

				}
			}
			catch (Exception)
			{

			}
        }

		public static void DeleteFormSettingsFile(this Form form)
		{
			DeleteFile(GetFormSettingsPath(form));
		}
	}
}
