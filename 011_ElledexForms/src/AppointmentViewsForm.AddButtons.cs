/*
 * Sets up the appointment views ribbon and grid editors, but only when the time module flag is on.
 * It shows the report group and the import button. Each process-start button appears only when its
 * configured paths are set. It builds a report picker from .repx files in the public appointment
 * reports folder and gates the config, master data and update buttons by user rights and settings.
 * It then fills the grid combo editors from the master data for the configured appointment folder.
 * All report items share the GenerateReportviaSelection handler and are tracked in the class's
 * barItemTemplatesList and itemLinks.
 */
#nullable disable
using DevExpress.LookAndFeel;
using DevExpress.Utils;
using DevExpress.Utils.Menu;
using DevExpress.XtraBars;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraEditors;
using Elledex.Core;
using Elledex.Core.Items;
using Elledex.SearchEngine;
using Microsoft.Win32;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

namespace Elledex.Forms
{
    public partial class AppointmentViewsForm : RibbonForm
    {
        private void RibbonControl_CommandLayoutChanged(
          object sender,
          CommandLayoutChangedEventArgs e)
        {
            // Stores the ribbon's current style whenever the user changes its command layout.
            ControlExtensions.SaveRibbonStyle(RibbonControl);
        }

        /// <summary>
        /// Only adds visibility, captions, menu items and combo entries, so a second call would add
        /// the report items and combo values again.
        /// </summary>
        private void AddButtons()
        {
            // With the time module off, nothing is shown or filled.
            if (Common.ModulElledexTime)
            {
                // The time module's group: reports, appointment kinds, marking, import.
                RibbonPageGroupAuswertung.Visible = true;
                BarButtonItemImportAppointments.SetVisibility(true);
                // Either setting is enough: a configured export folder with no program path still
                // shows the button.
                if (Common.OIConfig.ProcessStartExportAppointments.FilePath.IsNotEmptyOrWhiteSpace() || Common.OIConfig.ProcessStartExportAppointments.ExportFolderPath.IsNotEmptyOrWhiteSpace())
                {
                    var btn = BarButtonItemProcessStartExport;
                    btn.SetVisibility(true);
                    btn.Caption = Common.OIConfig.ProcessStartExportAppointments.Caption;
                }
                if (Common.OIConfig.ProcessStartActivity.FilePath.IsNotEmptyOrWhiteSpace())
                {
                    var btn = BarButtonItemProcessStartActivity;
                    btn.SetVisibility(true);
                    // The configured caption gets a fixed prefix, so "Akte" becomes "Vorgang -
                    // Akte".
                    btn.Caption = String.Format("Vorgang - {0}", Common.OIConfig.ProcessStartActivity.Caption);
                }
                if (Common.OIConfig.ProcessStartContact.FilePath.IsNotEmptyOrWhiteSpace())
                {
                    var btn = BarButtonItemProcessStartContact;
                    btn.SetVisibility(true);
                    btn.Caption = String.Format("Vorgang - {0}", Common.OIConfig.ProcessStartContact.Caption);
                    btn.Caption = Common.OIConfig.ProcessStartContact.Caption;
                }
                try
                {
                    // Reading a missing or inaccessible folder throws; the catch below saves the
                    // exception and the rest of the setup still runs.
                    var fileList = new System.IO.DirectoryInfo(Common.PublicReportsPathAppointment).GetFiles();
                    var dirs = new System.IO.DirectoryInfo(Common.PublicReportsPathAppointment).GetDirectories();
                    var linkDic = new Dictionary<string, BarSubItem>();
                    foreach (var f in fileList)
                    {
                        // The dot is stripped and case is ignored, so ".REPX" matches; the four
                        // named built-in reports are excluded by exact file name.
                        if (f.Extension.Replace(".", "").Equals("repx", StringComparison.CurrentCultureIgnoreCase) && f.Name.EqualsAny("OI2-ReportTaetigkeiten.repx", "OI3-ReportFahrtkosten.repx", "OI-TimeStatusMailAlsAnhang.repx", "OI-TimeStatusMailAlsText.repx") == false)
                        {
                            // The caption shows the file name with its extension, and Tag holds
                            // the full path for the click handler to open.
                            BarButtonItem barItemTemplate = new BarButtonItem()
                            {
                                Caption = f.Name,
                                Tag = f.FullName
                            };
                            barItemTemplatesList.Add(barItemTemplate);
                            barItemTemplate.ItemClick += GenerateReportviaSelection;
                            if (Common.PublicReportsPathAppointment == f.DirectoryName)
                            {
                                itemLinks.Add(PopupmenuSelectReport.AddItem(barItemTemplate));
                            }
                            else
                            {
                                itemLinks.Add(linkDic[f.DirectoryName].AddItem(barItemTemplate));
                            }
                        }
                    }
                    // Starts a group at the popup's first link and records that link in itemLinks
                    // if it is not already tracked there.
                    PopupmenuSelectReport.ItemLinks[0].BeginGroup = true;
                    if (itemLinks.FirstOrDefault(p => p == PopupmenuSelectReport.ItemLinks[0]).IsNull())
                    {
                        itemLinks.Add(PopupmenuSelectReport.ItemLinks[0]);
                    }
                }
                catch (Exception ex)
                {
                    ex.Save();
                }
                var x = BarButtonItemShowConfig;
                // Visible to admins, or to any user while the database has no admin user (a count
                // of 0 shows it).
                x.SetVisibility(Common.BenutzerAbs.AdminModus || Common.MDB.GetAdminUserCount() < 1);
                BarButtonItemShowMasterData.SetVisibility(Common.BenutzerAbs.MasterDataUser);
                BarButtonItemCheckUpdate.SetVisibility(Common.OIConfig.DisableUpdateButtons == false);
                // The master data is chosen by the configured appointment folder path, and each
                // combo receives the Name values of its matching list.
                var masterData = Common.GetCurrentMDB(Common.OIConfig.Outlook.Termin.FolderPath);
                RepositoryItemComboBoxIndex1.Items.AddRange(masterData.Index1.Select(p => p.Name).ToArray());
                RepositoryItemComboBoxIndex2.Items.AddRange(masterData.Index2.Select(p => p.Name).ToArray());
                RepositoryItemComboBoxIndex3.Items.AddRange(masterData.Index3.Select(p => p.Name).ToArray());
                RepositoryItemComboBoxIndex4.Items.AddRange(masterData.Index4.Select(p => p.Name).ToArray());
                RepositoryItemComboBoxIndex5.Items.AddRange(masterData.Index5.Select(p => p.Name).ToArray());
                RepositoryItemComboBoxIndex6.Items.AddRange(masterData.Index6.Select(p => p.Name).ToArray());
                RepositoryItemComboBoxTätigkeit.Items.AddRange(masterData.Workings.Select(p => p.Name).ToArray());
                RepositoryItemComboBoxZuständig.Items.AddRange(masterData.Users.Select(p => p.Name).ToArray());
                // Billing status choices are fixed strings, not taken from master data.
                RepositoryItemComboBoxAbrechnungsstatus.Items.AddRange(new object[]
                {
            "Offen",
            "Freigegeben",
            "Storno",
            "Abgerechnet",
            "Bezahlt"
                });
            }
        }
    }
}
