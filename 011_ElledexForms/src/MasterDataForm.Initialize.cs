/*
 * Prepares the master-data editing form and reports through a bool whether it may be used.
 * Initialize finds the configuration and converts the master data. It checks the masterdata file
 * lock, then loads the data, either from a downloaded local copy in SharePoint Online mode or from
 * the configured path. It checks the user's permission, takes the lock, then relabels or hides
 * ribbon buttons and grid columns for each configured address field and document index before
 * calling LoadTemplates and, outside SharePoint Online mode, FillCBOs. FillCBOs lists files from
 * public folders in combo-box editors and adds a ribbon button per view file;
 * ValidateAndCloseEditor commits the main grid's pending edit.
 */
using DevExpress.Data;
using DevExpress.XtraBars;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Base;
using DevExpress.XtraSplashScreen;
using Elledex.Core;
using Elledex.Core.Items;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Microsoft.VisualBasic.Logging;
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using static Elledex.Core.Common;

namespace Elledex.Forms
{
    using System.Runtime.CompilerServices;

    public partial class MasterDataForm : RibbonForm
    {
        /// <summary>
        /// Returns true only when every step passed; each failure path either shows a message and
        /// hides the form, or ends quietly (missing config, lock cancelled, failed download). The
        /// order matters: conversion and the lock check run before any master-data file is opened.
        /// </summary>
        public bool Initialize()
        {
            try
            {
                // The registry path is consulted only when no configuration is set yet; if that
                // file does not exist OIConfig stays null and the method returns false without a
                // message.
                if (OIConfig.IsNull())
                {
                    string oiConfigPath = Initializations.GetOIConfigPathFromRegisty();
                    if (System.IO.File.Exists(oiConfigPath))
                    {
                        OIConfig = Core.Configuration.Config.Load(oiConfigPath);
                    }
                }

                if (OIConfig.IsNotNull())
                {
                    if (!Initializations.ConvertMasterData(OIConfig))
                    {
                        Hide();
                        ShowMessageConvertFail();
                        return false;
                    }

                    // Only a Cancel answer stops initialization, and it does so silently; any
                    // other lock result continues.
                    if (FileLock.CheckLockAndAskUser(FileLock.LockTyp.Masterdata, null) == FileLock.LockResult.Cancel)
                        return false;

                    if (APIOI.IsSharepointOnlineModus)
                    {
                        // The wait form opened here is closed by the finally block, including on
                        // the early return when the download produced no file.
                        SplashScreenManager.ShowForm(this, typeof(ProgressWaitForm), false, true, false, 0);
                        SplashScreenManager.Default?.SendCommand(ProgressWaitForm.WaitFormCommand.ChangeVisibilityProgressbar, false);
                        SplashScreenManager.Default?.SetWaitFormDescription("Die Stammdaten werden bereitgestellt ...");
                        string tempFilename = APIOI.DownloadFile(OIConfig.MasterDataPath, false);

                        if (System.IO.File.Exists(tempFilename))
                        {
                            // The old local copy is deleted first because File.Move throws when
                            // the target already exists.
                            System.IO.File.Delete(GetLocalPath("Masterdata.xml"));
                            System.IO.File.Move(tempFilename, GetLocalPath("Masterdata.xml"));
                            MasterData = MasterData.LoadMasterData(GetLocalPath("Masterdata.xml"));
                        }
                        else
                        {
                            return false;
                        }
                    }
                    else
                    {
                        // Clearing the read-only flag and opening the file for writing probes
                        // write access before loading; a denial raises
                        // UnauthorizedAccessException, which the catch below turns into the
                        // write-permission message.
                        mdbFile = new FileInfo(OIConfig.MasterDataPath);
                        mdbFile.IsReadOnly = false;
                        using (var fs = new FileStream(mdbFile.FullName, FileMode.Open, FileAccess.Write)) { }
                        MasterData = MasterData.LoadMasterData(OIConfig.MasterDataPath);
                    }


                    // A null result from LoadMasterData is treated as a database that could not be
                    // opened.
                    if (MasterData.IsNull())
                    {
                        Hide();
                        this.ShowMsgBox("Die Stammdatenbank konnte nicht geöffnet werden!");
                        return false;
                    }

                    MasterData.User user = MasterData.GetUserFromName(Benutzer);
                    // The permission check applies only when at least one user is defined; with an
                    // empty user list every user may edit.
                    if (!user.MasterDataUser && MDB.Users.Count > 0)
                    {
                        Hide();
                        this.ShowMsgBox("Sie haben keine Berechtigung zur Bearbeitung der Stammdaten!");
                        return false;
                    }

                    // The lock is taken only after all checks pass, and the call is not awaited,
                    // so setup continues while it runs.
                    FileLock.LockAsync(FileLock.LockTyp.Masterdata, null, false);

                    // Controls are found by names built from the field index, e.g. Index 3 gives
                    // btnAdrField3 and the columns AdrField3.ItemsString and
                    // AdrField3.DefaultValue. An unnamed field hides all three; a named one labels
                    // them.
                    foreach (Core.Configuration.Config.AdrFeldBezAndUser.AdrFeldConfig it in OIConfig.AdrFeld.AdrFeldBez)
                    {
                        BarItem Btn = this.RibbonControl.Items[$"btnAdrField{it.Index}"];
                        GridColumn fieldItems = GridViewAdrFields.Columns.ColumnByFieldName($"AdrField{it.Index}.ItemsString");
                        GridColumn colDefaultValue = GridViewAdrFields.Columns.ColumnByFieldName($"AdrField{it.Index}.DefaultValue");
                        if (it.Name.IsEmpty())
                        {
                            Btn.SetVisibility(false);
                            fieldItems.Visible = false;
                            colDefaultValue.Visible = false;
                        }
                        else
                        {
                            Btn.Caption = it.Name;
                            fieldItems.Caption = it.Name + " (Auswahl)";
                            colDefaultValue.Caption = it.Name + " (Vorbelegung)";

                        }
                    }

                    foreach (Core.Configuration.Config.DocumentConfig.IndexConfig it in OIConfig.Documents.Index)
                    {
                        BarItem Btn = this.RibbonControl.Items[$"btnIndex{it.Index}"];
                        GridColumn col = GridViewMain.Columns.ColumnByName($"colIndex{it.Index}");
                        GridColumn defaultColumn = GridViewMain.Columns.ColumnByName($"colIndex{it.Index}Default");

                        // An index slot is dropped when it has no name or equals IndexIsFirma; its
                        // columns are marked with Tag false rather than hidden through Visible.
                        if (it.Name.IsEmpty() | it.Index == OIConfig.Documents.IndexIsFirma)
                        {
                            Btn.SetVisibility(false);
                            col.Tag = false;
                            defaultColumn.Tag = false;
                        }
                        else
                        {
                            Btn.Caption = it.Name;
                            col.Caption = it.Name + " (Auswahl)";
                            defaultColumn.Caption = it.Name + " (Vorbelegung)";
                        }
                    }

                    LoadTemplates();
                    if (!APIOI.IsSharepointOnlineModus) FillCBOs();

                    // The Users group is hidden only when the user is not an admin, users exist
                    // and at least one of them is an admin; with no admin defined everyone sees
                    // it.
                    if (!user.AdminModus && MDB.Users.Count > 0 && MDB.GetAdminUserCount() > 0)
                    {
                        this.RibbonPageGroupUsers.Visible = false;
                    }

                    try
                    {
                        // A configured subject text becomes the button caption unless it is empty
                        // or contains "Betreff"; colons are removed, so "Subject:" becomes
                        // "Subject". Any exception leaves the caption unchanged.
                        string s = OIConfig.Documents.Betreff;
                        if (s.IsNotEmpty() && !s.Contains("Betreff")) this.btnSubject.Caption = s.Replace(":", "");
                    }
                    catch (Exception)
                    {
                    }

                    // Timer buttons appear only when the licence has the time module: the one the program
                    // checked at its start (a new one would replace it, and a trial's values come from its check).
                    BarButtonItemTimerBtns.SetVisibility((Common.LicInfo ?? LicenceInfo.GetLicenceInfo()).ModulTime > 0);

                    return true;
                }
                else
                {
                    return false;
                }
            }
            catch (UnauthorizedAccessException)
            {
                // Besides the write probe, this also catches access errors from the delete and
                // move of the local copy.
                Hide();
                this.ShowMsgBox($"Sie haben keine Schreib-Berechtigung auf die MasterData.xml{Microsoft.VisualBasic.Constants.vbCrLf}oder die Stammdaten werden gerade von einem Benutzer bearbeitet.");
            }
            catch (Exception ex)
            {
                Hide();
                ex.Show();
            }
            finally
            {
                // Default is null-checked because a wait form is shown only in SharePoint Online
                // mode.
                SplashScreenManager.Default?.CloseWaitForm();
            }

            // Reached only after one of the exceptions above was handled.
            return false;
        }

        /// <summary>
        /// Refills four combo-box editors from their folders and adds view buttons; an exception is
        /// shown and leaves editors filled before it with their items.
        /// </summary>
        private void FillCBOs()
        {
            try
            {
                // Any file whose name contains one of these substrings is left out of every list.
                var filter = new string[] { "~", "~$", ".db" };
                var fillCbo = new Action<string, RepositoryItemComboBox, string, string>((dir, cbo, pattern, regexfilter) =>
                {
                    cbo.Items.Clear();
                    DirectoryInfo di = new DirectoryInfo(dir);
                    if (di.Exists)
                    {
                        // The pattern is split on semicolons and each part is searched in the top
                        // folder only, so a file matching two parts would be listed twice.
                        var fi = pattern.Split(new[] { ';' }, StringSplitOptions.RemoveEmptyEntries).SelectMany(p => di.GetFiles(p, System.IO.SearchOption.TopDirectoryOnly)).ToArray();
                        bool DashboardCheck = false;
                        bool TouchCheck = false;

                        // The filter text is appended to a literal prefix and used as a regex, so
                        // with "Dashboard;Touch" the checks look for names matching
                        // "DashboardDashboard;Touch" and "TouchDashboard;Touch". With an empty
                        // filter both flags stay false.
                        if (regexfilter.IsNotEmpty())
                        {
                            DashboardCheck = fi.Any(f => System.Text.RegularExpressions.Regex.IsMatch(f.Name, $@"Dashboard{regexfilter}"));
                            TouchCheck = fi.Any(f => System.Text.RegularExpressions.Regex.IsMatch(f.Name, $@"Touch{regexfilter}"));
                        }

                        // When DashboardCheck is set only names matching the dashboard pattern
                        // stay; when TouchCheck is set names matching the doubled pattern are
                        // dropped. Results are sorted by FileInfo.ToString.
                        fi.Where(f => !filter.Any(f.Name.Contains) &&
                            (!DashboardCheck || (DashboardCheck && System.Text.RegularExpressions.Regex.IsMatch(f.Name, $@"Dashboard{regexfilter}"))) &&
                            (!TouchCheck || (TouchCheck && !System.Text.RegularExpressions.Regex.IsMatch(f.Name, $@"Dashboard{regexfilter}{regexfilter}")))).OrderBy(f => f.ToString()).ForEach(f =>
                            {
                                cbo.Items.Add(f.Name);
                            });
                    }
                });

                fillCbo(PublicFormDesignContactPath, this.RepositoryItemComboBoxContactViewXMLFileNames, "*.xml", "Dashboard;Touch");
                fillCbo(PublicFormDesignTaskPath, this.RepositoryItemComboBoxTaskViewXMLFileNames, "*.xml", "Dashboard;Touch");

                string fileExtensions = "";
                // Builds e.g. "*.png;*.jpg;"; the trailing semicolon yields an empty entry that
                // RemoveEmptyEntries discards.
                Common.ExtensionsPictures.ForEach(f => fileExtensions += f + ";");
                fillCbo(PublicSignaturePath, this.RepositoryItemComboBoxSignature, fileExtensions, "");
                fillCbo(PublicPicturesPath, this.RepositoryItemComboBoxPicture, fileExtensions, "");

                var viewsFolder = new DirectoryInfo(PublicViewsPath);
                if (viewsFolder.Exists)
                {
                     // Each view file gets its own button in its own "XMLFilter" group on the
                     // settings page, where the ribbon has one (this form's has none). Calling
                     // this again would add them again.
                     viewsFolder.GetFiles("*.xml", SearchOption.TopDirectoryOnly).Where(f => !filter.Any(f.Name.Contains)).OrderBy(f => f.Name).ForEach(f =>
                     {
                            var btn = new DevExpress.XtraBars.BarButtonItem();
                            btn.Caption = f.Name;
                            btn.Glyph = Properties.Resources.filter_16x16;
                            this.RibbonControl.Items.AddRange(new BarItem[] { btn });
                            var bgiAdr = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
                            bgiAdr.Text = "XMLFilter";
                            bgiAdr.ItemLinks.Add(btn);
                            var pag = RibbonControl.Pages["pageSettings"];
                            pag?.Groups.Add(bgiAdr);
                    });
                } 
            }
            catch (Exception ex)
            {
                ex.Show();
            }
        }

        /// <summary>
        /// Pushes the active cell editor's value into the main grid and closes the editor; any
        /// exception, such as a failed validation, is swallowed so callers continue.
        /// </summary>
        private void ValidateAndCloseEditor()
        {
            try
            {
                GridViewMain.ValidateEditor();
                GridViewMain.CloseEditor();
            }
            catch (Exception)
            {
            }
        }
    }
}
