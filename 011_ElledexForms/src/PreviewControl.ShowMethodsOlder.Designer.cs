using Elledex.Enums;
using Elledex.MainPublicClasses;
using DevExpress.XtraBars.Docking2010.Customization;
using DevExpress.Xpo.DB;
using System;
using System.Linq;
using DevExpress.XtraEditors.Controls;
using System.Threading.Tasks;
using Elledex.Core;
using Elledex.CoreClasses;
using System.Net;
using Elledex.Items;
using Microsoft.VisualBasic.CompilerServices;
using Windows.UI.Xaml.Controls;
using Windows.Storage;
using HC = DevExpress.Utils.HorzAlignment;
using VC = DevExpress.Utils.VertAlignment;

namespace Elledex.Forms
{
    [DesignerGenerated()]
    public partial class PreviewControl : DevExpress.XtraEditors.XtraUserControl
    {
        public void ShowRichEdit()
        {
                RichEditControl1.Visible = true;
                WebView21.Visible = false;
                PictureBox1.Visible = false;
                SpreadsheetControl1.Visible = false;
                PdfViewerControl.Visible = false;

        }

        public void ShowSpreadsheet()
        {
            RichEditControl1.Visible = false;
            WebView21.Visible = false;
            PictureBox1.Visible = false;
            SpreadsheetControl1.Visible = true;
            PdfViewerControl.Visible = false;

        }

        private void LoadSpreadsheetFromUrl(string url)
        {
            Task.Run(() =>
            {
                try
                {
                    byte[] xlsxData;
                    using (WebClient myClient = new WebClient())
                    using (System.IO.MemoryStream xlsxMemoryStream =
                        new System.IO.MemoryStream(myClient.DownloadData(url)))
                    {
                        xlsxData = xlsxMemoryStream.ToArray();
                        xlsxMemoryStream.Close();
                    }
                    this.RunInUIThread(() =>
                    {
                        try
                        {
                            if (SpreadsheetControl1.LoadDocument(xlsxData))
                                ShowSpreadsheet();
                        }
                        catch (Exception ex)
                        {
                            DevExpress.XtraEditors.XtraMessageBox.Show(ex.Message);
                        }
                    });
                }
                catch (Exception ex)
                {
                    this.RunInUIThread(() =>
                    {
                        DevExpress.XtraEditors.XtraMessageBox.Show(ex.Message);
                    });
                }
            });
        }

        public void ShowPictureEdit()
        {
            RichEditControl1.Visible = false;
            WebView21.Visible = false;
            PictureBox1.Visible = true;
            SpreadsheetControl1.Visible = false;
            PdfViewerControl.Visible = false;

        }

        public void ShowWebView()
        {
            RichEditControl1.Visible = false;
            WebView21.Visible = true;
            PictureBox1.Visible = false;
            SpreadsheetControl1.Visible = false;
            PdfViewerControl.Visible = false;

        }

        public void ShowPdfViewer()
        {
            RichEditControl1.Visible = false;
            WebView21.Visible = false;
            PictureBox1.Visible = false;
            SpreadsheetControl1.Visible = false;
            PdfViewerControl.Visible = true;
        }


        private async Task<string> openPdfRandomAccessStream(string PDFpath)
        {
            StorageFile storageFile =
                await StorageFile.GetFileFromPathAsync(PDFpath);
            Windows.Storage.Streams.IRandomAccessStream randStream =
                await storageFile.OpenReadAsync();
            return PDFpath;
        }
    }
}
