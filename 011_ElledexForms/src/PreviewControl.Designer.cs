using PGK.Extensions;
using System;

namespace Elledex.Forms;

public partial class PreviewControl : DevExpress.XtraEditors.XtraUserControl
{
    private void CreatePdfViewer()
    {
        if (Elledex.Core.Common.OIConfigUser.PreviewPDF == Elledex.Core.Configuration.UserConfig.PreviewSettings.PreviewHandler)
        {
            // 
            // PdfViewer1
            // 
            try
            {
                this.PdfViewer1 = new DevExpress.XtraPdfViewer.PdfViewer();
                this.PdfViewer1.DetachStreamAfterLoadComplete = true;
                this.PdfViewer1.Dock = System.Windows.Forms.DockStyle.Fill;
                this.PdfViewer1.Location = new System.Drawing.Point(0, 0);
                this.PdfViewer1.Name = "PdfViewer1";
                this.PdfViewer1.PasswordAttemptsLimit = 5;
                this.PdfViewer1.ReadOnly = true;
                this.PdfViewer1.Size = new System.Drawing.Size(460, 451);
                this.PdfViewer1.TabIndex = 8;
                this.PdfViewer1.Visible = false;
                this.PdfViewer1.ZoomMode = DevExpress.XtraPdfViewer.PdfZoomMode.PageLevel;
                Controls.Add(this.PdfViewer1);
            }
            catch (Exception ex)
            {
                PGK.Extensions.MiscellaneousExtension.Save(ex, "");
            }
        }
    }

    private void PreviewControl_Load(object sender, EventArgs e)
    {
        CreatePdfViewer();
    }

    private void WebView21_VisibleChanged(object sender, EventArgs e)
    {
        btn.Visible = WebView21.Visible;

        try
        {
            var dockPanel = Parent?.Parent as DevExpress.XtraBars.Docking.DockPanel;
            var parentForm = Parent?.Parent?.Parent as ActivityForm;
            if (parentForm.IsNull())
                parentForm = Parent?.Parent?.Parent?.Parent as ActivityForm;
        
            if (dockPanel.IsNotNull() && parentForm.IsNotNull())
            {
                if (dockPanel.CustomHeaderButtons.IsNull() || dockPanel.CustomHeaderButtons.Count == 0)
                {
                    dockPanel.CustomHeaderButtons.Add(btn);
                    if (dockPanel.Visibility == DevExpress.XtraBars.Docking.DockVisibility.AutoHide)
                    {
                        dockPanel.Visibility = DevExpress.XtraBars.Docking.DockVisibility.Visible;
                        dockPanel.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide;
                        dockPanel.ShowSliding();
                    }

                    dockPanel.CustomButtonClick += new DevExpress.XtraBars.Docking2010.ButtonEventHandler(OnDockPanelCustomButtonClick);

                    void OnDockPanelCustomButtonClick(object buttonSender, DevExpress.XtraBars.Docking2010.ButtonEventArgs buttonArgs)
                    {
                        if (ReferenceEquals(buttonArgs.Button, btn))
                            parentForm.SaveFileTransaction("");
                    }
                
                    btn.ImageOptions.ImageUri.Uri = "Save;Size16x16";
                }
            }
        }
        catch (Exception ex)
        {
            PGK.Extensions.MiscellaneousExtension.SaveIfDebugmodus(ex, "");
        }
    }

    private void btnPictureEdit_Click(object sender, EventArgs e)
    {
        PictureEdit1.ShowImageEditorDialog();
    }
}
