/*
 * Commits the master data edited in this form and prepares the form when it is first shown. When
 * the form is shown, it initializes and closes itself if that fails. Otherwise it binds each
 * binding source to its list on the master data object, loads the layout and opens the first
 * ribbon table. Saving pushes pending edits into that object and refuses to save while a licensed
 * user count is exceeded. It then writes the data behind a wait form. SetFormText builds the
 * window title from a table name and caption.
 */
using global::System;
using PostSharp.Patterns.Diagnostics;
using DevExpress.XtraSplashScreen;
using Elledex.Core;
using Elledex.Core.Items;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System.Windows.Forms;
using Elledex.Forms.My.Resources;
using System.Drawing;
using System.Linq;

namespace Elledex.Forms
{
    public partial class MasterDataForm : DevExpress.XtraBars.Ribbon.RibbonForm
    {
        /// <summary>
        /// Returns true only when the data was written. It returns false when a licence check
        /// fails, when writing fails, or when an exception is caught and shown. A missing admin
        /// user only raises a warning and still returns true.
        /// </summary>
        private bool Save()
        {
            bool result = false;
            try
            {
                // Validating the controls and ending the edit commit values still held in editors,
                // so the counts and the save below see them.
                ValidateChildren();
                MasterDataBindingSource.EndEdit();
                // The licence checks run only when the licence sets a user limit; a LicenceUser of
                // zero or less skips them all. They form an else-if chain, so only the first
                // exceeded limit is reported. For example, 6 active users against a limit of 5
                // stop the save with the first message.
                if (Common.LicInfo.LicenceUser > 0)
                {
                    if (MasterData.GetActiveUserCount() > Common.LicInfo.LicenceUser)
                    {
                        this.ShowMsgBox("Die Anzahl der eingetragenen aktiven Benutzer ({0} Benutzer) stimmt nicht mit der aktuellen Lizenz überein ({1} Benutzer)! Bitte korrigieren Sie dies um die Änderungen speichern zu können.".FormatWith(MasterData.GetActiveUserCount(), Common.LicInfo.LicenceUser));
                        return false;
                    }
                    else if (MasterData.GetModuleContactTaskUsers().Count() > Common.LicInfo.ContactModulTaskUser)
                    {
                        this.ShowMsgBox("Die Anzahl der eingetragenen Benutzer für die Vorgangsbearbeitung ({0} Benutzer) stimmt nicht mit der aktuellen Lizenz überein ({1} Benutzer)! Bitte korrigieren Sie dies um die Änderungen speichern zu können.".FormatWith(MasterData.GetModuleContactTaskUsers().Count(), Common.LicInfo.ContactModulTaskUser));
                        return false;
                    }
                    else if (MasterData.GetModuleEventManagementUsers().Count() > Common.LicInfo.ModulSeminar)
                    {
                        this.ShowMsgBox("Die Anzahl der eingetragenen Benutzer für das Modul Event Management ({0} Benutzer) stimmt nicht mit der aktuellen Lizenz überein ({1} Benutzer)! Bitte korrigieren Sie dies um die Änderungen speichern zu können.".FormatWith(MasterData.GetModuleEventManagementUsers().Count(), Common.LicInfo.ModulSeminar));
                        return false;
                    }
                    else if (MasterData.GetModuleTimeUsers().Count() > Common.LicInfo.ModulTime)
                    {
                        this.ShowMsgBox("Die Anzahl der eingetragenen Benutzer für das Modul Terminabrechnung ({0} Benutzer) stimmt nicht mit der aktuellen Lizenz überein ({1} Benutzer)! Bitte korrigieren Sie dies um die Änderungen speichern zu können.".FormatWith(MasterData.GetModuleTimeUsers().Count(), Common.LicInfo.ModulTime));
                        return false;
                    }
                }
                // A lone user is forced to be an admin and not a dummy user.
                if (MasterData.Users.Count == 1)
                {
                    MasterData.Users[0].AdminModus = true;
                    MasterData.Users[0].DummyUser = false;
                }
                // The wait form is closed in the finally block on every path, including the early
                // return when writing fails.
                SplashScreenManager.ShowForm(this, typeof(ProgressWaitForm), false, true, false);
                DevExpress.XtraSplashScreen.SplashScreenManager.Default?.SendCommand(ProgressWaitForm.WaitFormCommand.ChangeVisibilityProgressbar, false);
                DevExpress.XtraSplashScreen.SplashScreenManager.Default?.SetWaitFormDescription("Die Stammdaten werden aktualisiert ...");
                if (!MasterData.SavePublic())
                {
                    ControlExtension.ShowMsgBox(My.Resources.Resources.DieStammdatenbankKonnteNichtGespeichertWerden);
                    return false;
                }
                else if (MasterData.GetAdminUserCount() < 1)
                {
                    this.ShowMsgBox("Es wurde kein Benutzer mit Adminmodus festgelegt!");
                }
                result = true;
            }
            catch (Exception ex)
            {
                // The error is shown and result stays false.
                ProjectData.SetProjectError(ex);
                Common.ShowError(ex);
                ProjectData.ClearProjectError();
            }
            finally
            {
                try
                {
                    // Errors while closing the wait form are swallowed, so they cannot replace the
                    // result already decided.
                    DevExpress.XtraSplashScreen.SplashScreenManager.Default?.CloseWaitForm();
                }
                catch (Exception ex)
                {
                    ProjectData.SetProjectError(ex);
                    ProjectData.ClearProjectError();
                }
            }
            return result;
        }

        private void MasterDataForm_Shown(object sender, EventArgs e)
        {
            try
            {
                // When Initialize fails, the form closes before any data is bound.
                if (!Initialize())
                {
                    Close();
                }
                else
                {
                    // The sources are bound only after a successful Initialize, since they read
                    // lists from MasterData.
                    MasterDataBindingSource.DataSource = MasterData;
                    UsersBindingSource.DataSource = MasterData.Users;
                    Index1BindingSource.DataSource = MasterData.Index1;
                    Index2BindingSource.DataSource = MasterData.Index2;
                    Index3BindingSource.DataSource = MasterData.Index3;
                    Index4BindingSource.DataSource = MasterData.Index4;
                    Index5BindingSource.DataSource = MasterData.Index5;
                    Index6BindingSource.DataSource = MasterData.Index6;
                    AdrField1BindingSource.DataSource = MasterData.AdrField1;
                    AdrField2BindingSource.DataSource = MasterData.AdrField2;
                    AdrField3BindingSource.DataSource = MasterData.AdrField3;
                    AdrField4BindingSource.DataSource = MasterData.AdrField4;
                    AdrField5BindingSource.DataSource = MasterData.AdrField5;
                    AdrField6BindingSource.DataSource = MasterData.AdrField6;
                    AdrField7BindingSource.DataSource = MasterData.AdrField7;
                    AdrField8BindingSource.DataSource = MasterData.AdrField8;
                    StatesBindingSource.DataSource = MasterData.States;
                    LoadLayout(ButtonSender.None);
                    isInitialized = true;
                    // The first table of the ribbon shows at once: the users, or the subjects where the user may not edit them.
                    (RibbonPageGroupUsers.Visible ? btnUser : btnSubject).PerformClick();
                    // Alpha values 30 and 20 make the focused and selected rows translucent blue,
                    // with the focused row slightly stronger.
                    this.GridViewMain.Appearance.FocusedRow.BackColor = Color.FromArgb(30, 0, 0, 240);
                    this.GridViewMain.Appearance.SelectedRow.BackColor = Color.FromArgb(20, 0, 0, 240);
                }
            }
            catch (Exception ex)
            {
                // An exception during setup is shown to the user and the form is closed.
                ProjectData.SetProjectError(ex);
                ex.Show();
                Close();
                ProjectData.ClearProjectError();
            }
        }

        private void SetFormText(string name, string caption)
        {
            // The non-short-circuit & evaluates both checks. The default title is used only when
            // both name and caption are empty.
            if (StringExtensions.IsEmpty(caption) & StringExtensions.IsEmpty(name))
            {
                Text = "Outlook Elledex Stammdaten";
            }
            else
            {
                // For example, "btnAdrField3" becomes "AdrFeld3". A name of just "btn" becomes
                // empty, so the title then shows only the caption.
                name = name.Replace("Field", "Feld").Replace("btn", "");
                if (StringExtensions.IsEmpty(name))
                {
                    Text = "Tabelle {0}".FormatWith(caption);
                }
                else
                {
                    Text = "Tabelle {0} ({1})".FormatWith(name, caption);
                }
            }
            ControlExtension.CheckOfflineModus(this);
        }
    }
}
