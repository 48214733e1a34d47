/*
 * Handles search feedback and the search path filter for the views form. It lists folders that the
 * Windows search could not scan in a message box and shows status text in the ribbon marquee item.
 * When no search path is checked, it checks the configured document folders in the filter box. The
 * status updates run inside RunInUIThread, and the filter handler stores the box text in the
 * Views_SearchPathFilter setting.
 */
using System;
using System.Windows.Forms;
using PostSharp.Patterns.Diagnostics;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraBars.Alerter;
using DevExpress.XtraBars.Ribbon;
using System.Linq;
using DevExpress.XtraBars;
using DevExpress.XtraGrid.Columns;
using System.Collections.Generic;
using Microsoft.VisualBasic;
using mySettingsProperty = Elledex.Forms.My.MySettingsProperty;
using PGK.Extensions;
using Elledex.Core;
using Elledex.Core.Items;

namespace Elledex.Forms
{
    public partial class ViewsForm : DevExpress.XtraBars.Ribbon.RibbonForm
    {
        #region Events

        private void search_ExecludedFolder(object sender, Elledex.SearchEngine.WindowsSearch.ExecludedPathEventArgs e)
        {
            // The {0}{0} puts two CRLFs after the heading, so a blank line comes before the paths,
            // and each path then ends with its own CRLF.
            string msg = string.Format("Die folgenden Ordner konnten nicht durchsucht werden: {0}{0}", Constants.vbCrLf);
            foreach (string eFolder in e.ExecludedPaths)
                msg += eFolder + Constants.vbCrLf;

            ControlExtension.ShowMsgBox(msg);
        }

        private void NewSearchStatus(string status)
        {
            // BeginUpdate and EndUpdate wrap the caption change so the ribbon's bar manager
            // applies it as one update.
            this.RunInUIThread(() => { RibbonControl1.Manager.BeginUpdate(); this.BarEditItemMarqueeSearch.Caption = status; RibbonControl1.Manager.EndUpdate(); });
        }

        private void UpdateSearchStatus(bool isRunning)
        {
            try
            {
                this.RunInUIThread(() => { if (isRunning) { } });
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// Both parameters are optional, so the method can be called directly as well as from the
        /// popup-closed event.
        /// </summary>
        private void cboSearchPathFilter_CheckSelection(object sender = null, ClosedEventArgs e = null)
        {
            try
            {
                // The defaults are applied only when nothing is checked and the text differs from
                // the last saved value.
                if (string.IsNullOrWhiteSpace(cboSearchPathFilter.Properties.GetCheckedItems().ToString()) && cboSearchPathFilter.Text != mySettingsProperty.Settings.Views_SearchPathFilter)
                {
                    var sFolderPaths = new List<string>();
                    sFolderPaths.Add(Common.OIConfig.Outlook.Vorgang.DocPath);
                    foreach (var oVorgang in Common.OIConfig.Outlook.VorgangArray)
                    {
                        // The duplicate test ignores case, so paths that differ only in case are
                        // added once.
                        if (!string.IsNullOrEmpty(oVorgang.DocPath) && !SearchEngine.WindowsSearch.FormatAllPathStringsToLower(sFolderPaths).Contains(oVorgang.DocPath.ToLower()))
                            sFolderPaths.Add(oVorgang.DocPath);
                    }
                    sFolderPaths.Sort();

                    foreach (string sPath in sFolderPaths)
                    {
                        foreach (CheckedListBoxItem eItem in cboSearchPathFilter.Properties.Items)
                        {
                            // Items are matched on their value with case ignored, and items with
                            // no match keep their current state.
                            if (eItem.Value.ToString().ToLower() == sPath.ToLower())
                                eItem.CheckState = CheckState.Checked;
                        }
                    }
                }
                // This reads the text after any default checks, so the saved value includes them.
                mySettingsProperty.Settings.Views_SearchPathFilter = cboSearchPathFilter.Text;
            }
            catch (Exception ex)
            {
                // Errors go to Save and are not shown to the user.
                ex.Save("");
            }
        }
        #endregion
    }
}
