/*
 * Fills navigation bar groups with saved views and reacts when one is clicked. LadeNavBarGroup
 * adds one link per view and stores the view object in the item's Tag. NavBarControl1_LinkClicked
 * reads that Tag back, clears all filters, loads the view through LadeAnsicht and then runs
 * CheckViewPermission. CheckViewPermission enables or disables the save, delete and rename
 * commands depending on the user's rights and the selected group. cmdNeueAnsicht_Click asks for a
 * name and passes it to SpeicherAnsicht.
 */
namespace Elledex.Forms
{
    using System;
    using System.Windows.Forms;
    using Elledex.Core;
    using Elledex.Core.Configuration;
    using DevExpress.XtraBars;
    using Microsoft.VisualBasic;
    using Microsoft.VisualBasic.CompilerServices;
    using PostSharp.Patterns.Diagnostics;
    using DevExpress.XtraEditors;
    using DevExpress.XtraNavBar;
    using DevExpress.XtraBars.Ribbon;
    using DevExpress.XtraScheduler;

    [DesignerGenerated()]
    public partial class AppointmentViewsForm : DevExpress.XtraBars.Ribbon.RibbonForm
    {
        /// <summary>
        /// Only appends to navGroup and never removes links, so calling it twice for the same group
        /// lists each view twice.
        /// </summary>
        private void LadeNavBarGroup(Elledex.Core.Configuration.Views views, DevExpress.XtraNavBar.NavBarGroup navGroup)
        {
            try
            {
                NavBarControl1.BeginUpdate();

                string type = "";
                // This compares references, not contents, so only the viewsUser instance gets the
                // suffix: a view named Day becomes item DayUser there and Day in any other group.
                if (ReferenceEquals(views, viewsUser))
                {
                    type = "User";
                }

                foreach (Views.View item in views.ViewList)
                {
                    DevExpress.XtraNavBar.NavBarItemLink newItem = navGroup.AddItem();

                    newItem.Item.Name = "{0}{1}".FormatWith(item.Name, type);

                    // NavBarControl1_LinkClicked later reads the view back from this Tag.
                    newItem.Item.Tag = item;
                    newItem.Item.Caption = item.Name;
                }

                // Sorting once after the loop orders the new and the existing links together.
                navGroup.ItemLinks.SortByCaption();
            }
            catch (Exception ex)
            {
                Common.ShowError(ex, false);
            }
            finally
            {
                // EndUpdate is in finally so the control resumes drawing even when adding a link
                // throws.
                NavBarControl1.EndUpdate();
            }
        }

        [SyncLogging()]

        private void NavBarControl1_LinkClicked(object sender, NavBarLinkEventArgs e)
        {
            try
            {
                this.ClearAllFilter();
                // The as cast gives null when Tag is not a View, and that null is passed on to
                // LadeAnsicht.
                LadeAnsicht(e.Link.Item.Tag as Views.View);
                CheckViewPermission();
            }
            catch (Exception ex)
            {
                ex.Show();
            }
        }

        private void CheckViewPermission()
        {
            try
            {
                // Read-only mode applies only to links in NavBarGroupAnsichten and only for users
                // without MasterDataUser.
                if (!Common.BenutzerAbs.MasterDataUser && ReferenceEquals(NavBarControl1.SelectedLink.Group, NavBarGroupAnsichten))
                {
                    const String text = "Sie besitzen nicht die erforderliche Berechtigung zentrale Ansichten zu ändern. Sie können nur ihre persönlichen Ansichten bearbeiten.";
                    // The super tip is created only while none exists, so repeated clicks do not
                    // add the text again.
                    if (NavBarGroupActions.SuperTip.IsNull())
                    {
                        NavBarGroupActions.SuperTip = new DevExpress.Utils.SuperToolTip();
                        NavBarGroupActions.SuperTip.Items.Add(text);
                    }
                    cmdNeueAnsicht.ToolTip = text;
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
                ex.Save("Fehler beim prüfen der Berechtigung für einen View");
            }
        }

        [SyncLogging()]
        private void cmdNeueAnsicht_Click(object sender, EventArgs e)
        {
            try
            {
                String standard;
                String text;
                standard = "Standard";
                // If no view is loaded, the prompt suggests "Standard" as the name.
                if (currentView.IsNotNull())
                {
                    standard = currentView.Name;
                }
                text = Inputbox.Prompt("Bitte geben Sie einen Namen für die Ansicht ein:", "Ansichten", standard, this);
                // Blank input saves nothing; otherwise the name is trimmed, so " Week " is saved
                // as "Week".
                if (!text.IsEmptyOrWhiteSpace())
                {
                    SpeicherAnsicht(text.Trim(), (SimpleButton)sender);
                }
            }
            catch (Exception ex)
            {
                Common.ShowError(ex, true);
            }
        }
    }
}
