using PGK.Extensions;
using System;
using Elledex.Core;
using Microsoft.VisualBasic.CompilerServices;

namespace Elledex.Forms
{
    public partial class MailCreationForm : global::DevExpress.XtraBars.Ribbon.RibbonForm
    {
        [global::PostSharp.Patterns.Diagnostics.Log]
        private void MailCreationForm_FormClosed(object sender, global::System.Windows.Forms.FormClosedEventArgs e)
        {
            SaveLayout();
        }

        [global::PostSharp.Patterns.Diagnostics.Log]
        private void BarButtonItemRestoreWindow_ItemClick(object sender, global::DevExpress.XtraBars.ItemClickEventArgs e)
        {
            if (this.ShowMsgBox("Möchten Sie die Fenstereinstellungen wirklich zurücksetzen?{0}{0}Das Fenster wird geschlossen.".FormatWith("\r\n"), global::System.Windows.Forms.MessageBoxButtons.YesNo, global::System.Windows.Forms.MessageBoxIcon.Exclamation) == global::System.Windows.Forms.DialogResult.Yes)
            {
                ResetLayout();

                doNotSaveLayout = true;

                Close();
            }
        }

        [global::PostSharp.Patterns.Diagnostics.Log]
        private void LoadLayout()
        {
            try
            {
                this.LoadFormSettings();

                RibbonControl.Toolbar?.RestoreLayoutFromXml();

                GridViewAttachments.RestoreLayoutFromXml(useDefaultColumns: false);
                GridViewAttachments.ExpandAllGroups();

                LayoutControl1.LoadLayoutControlSettings();
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                ex.Save();
                ProjectData.ClearProjectError();
            }
        }

        [global::PostSharp.Patterns.Diagnostics.Log]
        private void SaveLayout()
        {
            try
            {
                if (doNotSaveLayout)
                    return;

                this.SaveFormSettings();

                RibbonControl.Toolbar?.SaveLayoutToXml();

                GridViewAttachments.SaveLayoutToXml();

                LayoutControl1.SaveLayoutControlSettings();
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                ex.Save();
                ProjectData.ClearProjectError();
            }
        }

        private void ResetLayout()
        {
            try
            {
                this.DeleteFormSettingsFile();

                RibbonControl.Toolbar?.DeleteLayoutFile();

                LayoutControl1.DeleteLayoutControlSettingsFile();
                GridViewAttachments.DeleteLayoutFile();
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                ex.Save();
                ProjectData.ClearProjectError();
            }
        }
    }
}
