/*
 * Sets up the report designer form for either preview-only viewing or full editing, opens reports
 * in it, and reveals the signature area. Start chooses tooltips and visible panels from the save
 * button caption and ShowPreviewOnly. AddReport prepares each report, opens it in the MDI
 * controller and stores it in lastReport. GetSignature reads lastReport, so it does nothing until
 * AddReport has run at least once.
 */
using PGK.Extensions;
using System;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraBars;
using DevExpress.XtraBars.Docking;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraEditors;
using DevExpress.XtraPrinting;
using DevExpress.XtraReports.UI;
using DevExpress.XtraReports.UserDesigner;
using Elledex.Contracts;
using Elledex.Core;
using Elledex.Enums;
using Microsoft.VisualBasic;

namespace Elledex.Forms
{
    public partial class ReportDesignerForm : RibbonForm
    {
        public void Start()
        {
            try
            {
                // The tooltip is built only when the save button's caption equals
                // MassenAbrechnung; otherwise the button's tooltip is cleared. One SuperToolTip
                // instance is shared by the three static items and the button.
                if (BarButtonItemSaveToTask.Caption != MassenAbrechnung)
                {
                    BarButtonItemSaveToTask.SuperTip = null;
                }
                else
                {
                    var sti = new DevExpress.Utils.SuperToolTipSetupArgs();
                    sti.Title.Text = "Massenauswertung starten";
                    sti.Contents.Text =
                        "Dies ist nur eine Vorschau zur Kontrolle aller Werte. Klicken Sie auf 'Massenabrechnung starten' um die Reports entsprechend der vorher ausgewählten Gruppierung zu erstellen und die E-Mails zu versenden.";
                    sti.ShowFooterSeparator = true;
                    sti.Footer.Text =
                        "Optional werden die E-Mails vorher angezeigt (Aktivieren Sie dazu den 'E-Mails öffnen'-Knopf).";

                    var si = new DevExpress.Utils.SuperToolTip();
                    si.Setup(sti);
                    BarStaticItemMassenauswertung1.SuperTip = si;
                    BarStaticItemMassenauswertung2.SuperTip = si;
                    BarStaticItemMassenauswertung3.SuperTip = si;
                    BarButtonItemSaveToTask.SuperTip = si;
                }

                if (ShowPreviewOnly)
                {
                    try
                    {
                        // In preview mode the active report is marked Saved, and any exception is
                        // swallowed so the rest of the preview setup still runs.
                        if (XrDesignMdiController1.ActiveDesignPanel != null &&
                            XrDesignMdiController1.ActiveDesignPanel.Report != null)
                        {
                            XrDesignMdiController1.ActiveDesignPanel.ReportState =
                                DevExpress.XtraReports.UserDesigner.ReportState.Saved;
                        }
                    }
                    catch (Exception e)
                    {
                    }

                    XrDesignRibbonPage1.Visible = false;
                    // The picture editor and its panel both take the signature image's size.
                    PictureEditSignature.Size = signature.Size;
                    PanelControlSignature.Size = signature.Size;

                    // Clicking the print preview bar item switches the designer into preview.
                    PrintPreviewBarItem2.PerformClick();
                }
                else
                {
                    // In edit mode the toolbox, the property grid and their containers are shown.
                    ToolBoxDockPanel1.Visibility = DockVisibility.Visible;
                    panelContainer3.Visibility = DockVisibility.Visible;
                    PropertyGridDockPanel1.Visibility = DockVisibility.Visible;
                    panelContainer2.Visibility = DockVisibility.Visible;
                }


                // An exception above skips these three steps, but the window is still maximized
                // after the catch.
                PictureEditSignature.Image = signature;
                WindowState = FormWindowState.Maximized;
                Filepath = Savedir;
            }
            catch (Exception e)
            {
            }


            WindowState = FormWindowState.Maximized;
        }

        public void AddReport(XtraReport report, Page[] pages = default)
        {
            // Parameters and settings are added before the document is created, so the created
            // document includes them.
            report.AddGlobalParametersAndSettings("");

            report.CreateDocumentSafely();
            lastReport = report;
            if (ShowPreviewOnly)
                report.ReportPrintOptions.DetailCountAtDesignTime = 0;
            if (pages.IsNotNull() && pages.Count() > 0)
            {
                // Only a non-null, non-empty pages array shows this notice.
                this.ShowMsgBox("Es wird nur der ausgewählte Report angezeigt!");
            }

            XrDesignMdiController1.OpenReport(report);
        }

        private void CommandBarItem32_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            var designPanel = XrDesignMdiController1.ActiveDesignPanel;
            // Each click adds a new SaveCommandHandler to whichever design panel is active at that
            // moment.
            designPanel.AddCommandHandler(new SaveCommandHandler(designPanel));
        }

        public void GetSignature()
        {
            // The signature controls appear and the timer starts only in preview mode, after a
            // report has been added.
            if (lastReport.IsNotNull() && ShowPreviewOnly)
            {
                PanelControlSignature.Visible = true;
                SimpleButtonSignatureOK.Visible = true;
                previewStateTimer.Start();
            }
        }
    }
}
