/*
 * Manages the view buttons of this ribbon form. CheckViewPermission enables or disables the save,
 * delete and rename buttons based on the user's master-data right and the selected navigation
 * group. Three click handlers get a name or a confirmation, then pass the view name and the
 * clicked button to SpeicherAnsicht. They all read the shared currentView field; the handlers show
 * errors to the user, while the permission check only logs them.
 */
using Elledex.Core;
using System;
using System.Windows.Forms;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraEditors;
using PGK.Extensions;
using DevExpress.Utils;
namespace Elledex.Forms
{
    public partial class ViewsForm : RibbonForm
    {
        /// <summary>
        /// Users without the master-data right may edit only personal views. When a link in the
        /// central views group is selected, save, delete and rename are switched off and the
        /// new-view tooltip gives the reason; in any other case all three buttons are enabled again
        /// and the tooltip is cleared.
        /// </summary>
        private void CheckViewPermission()
        {
            try
            {
                if (!Common.BenutzerAbs.MasterDataUser && NavBarControl1.SelectedLink.Group == NavBarGroupAnsichten)
                {
                    var msg = "Sie besitzen nicht die erforderliche Berechtigung zentrale Ansichten zu ändern. Sie können nur ihre persönlichen Ansichten bearbeiten.";
                    // The super tip is created only while none exists, so repeated calls do not
                    // add the message again.
                    if (NavBarGroupActions.SuperTip.IsNull())
                    {
                        NavBarGroupActions.SuperTip = new SuperToolTip();
                        NavBarGroupActions.SuperTip.Items.Add(msg);
                    }

                    cmdNeueAnsicht.ToolTip = msg;
                    cmdAktuelleAnsichSpeichern.Enabled = false;
                    cmdAnsichtLoeschen.Enabled = false;
                    cmdAnsichtUmbennen.Enabled = false;
                }
                else
                {
                    cmdNeueAnsicht.ToolTip = "";
                    cmdAktuelleAnsichSpeichern.Enabled = true;
                    cmdAnsichtLoeschen.Enabled = true;
                    cmdAnsichtUmbennen.Enabled = true;
                }
            }
            catch (Exception ex)
            {
                MiscellaneousExtension.Save(ex, "");
            }
        }

        private void cmdNeueAnsicht_Click(object sender, EventArgs e)
        {
            try
            {
                // The prompt suggests the current view's name, or "Standard" when no view is
                // loaded.
                string viewName = "Standard";
                if (currentView.IsNotNull())
                {
                    viewName = currentView.Name;
                }

                string name = Inputbox.Prompt("Bitte geben Sie einen Namen für die Ansicht ein:", "Ansichten", viewName, this);
                // Cancelled or blank input does nothing; otherwise surrounding spaces are trimmed,
                // so "  Test " is saved as "Test".
                if (!name.IsEmptyOrWhiteSpace())
                {
                    SpeicherAnsicht((name.Trim()), (SimpleButton)sender);
                }
            }
            catch (Exception ex)
            {
                Common.ShowError(ex);
            }
        }

        private void cmdAktuelleAnsichSpeichern_Click(object sender, EventArgs e)
        {
            try
            {
                // The view is overwritten under its existing name only after a Yes answer.
                if (this.ShowMsgBox(("Möchten Sie die aktuelle Ansicht {0} wirklich überschreiben?".FormatWith(currentView.Name)), MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
                {
                    SpeicherAnsicht((currentView.Name), (SimpleButton)sender);
                }
            }
            catch (Exception ex)
            {
                Common.ShowError(ex);
            }
        }

        private void cmdAnsichtLoeschen_Click(object sender, EventArgs e)
        {
            try
            {
                // The Standard view is protected only within the central group; a view of that
                // name selected in any other group is not blocked here.
                if (currentView.Name == "Standard" && NavBarControl1.SelectedLink.Group == NavBarGroupAnsichten)
                {
                    this.ShowMsgBox("Die Standard-Ansicht kann nicht gelöscht werden !", MessageBoxButtons.OK, MessageBoxIcon.Stop);
                    return;
                }

                // The clicked button is passed along, as in the save handlers.
                SpeicherAnsicht((currentView.Name), (SimpleButton)sender);
            }
            catch (Exception ex)
            {
                Common.ShowError(ex);
            }
        }
    }
}
