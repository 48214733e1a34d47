// The designer layout this class had no copy of: every control it declares, created, placed in the
// plainest way (ribbon items in their page groups, layout items around their editors, grid columns in
// their views) and hooked to the handlers the class holds.
namespace Elledex.Forms
{
    public partial class PreviewControl
    {
        internal virtual DevExpress.XtraRichEdit.RichEditControl RichEditControl1 { get => _RichEditControl1; set => _RichEditControl1 = value; }
        internal virtual Elledex.PreviewHandler.PreviewHandlerHost.PreviewHandlerHostControl PreviewHandlerHostControl1 { get => _PreviewHandlerHostControl1; set => _PreviewHandlerHostControl1 = value; }
        internal virtual DevExpress.XtraSpreadsheet.SpreadsheetControl SpreadsheetControl1 { get => _SpreadsheetControl1; set => _SpreadsheetControl1 = value; }
        internal virtual DevExpress.XtraEditors.PictureEdit PictureEdit1 { get => _PictureEdit1; set => _PictureEdit1 = value; }
        internal virtual TimerControl TimerControl1 { get => _TimerControl1; set => _TimerControl1 = value; }
        internal virtual DevExpress.XtraLayout.LayoutControl LayoutControlAppointment { get => _LayoutControlAppointment; set => _LayoutControlAppointment = value; }
        internal virtual DevExpress.XtraEditors.TextEdit TextEditAppointmentSubject { get => _TextEditAppointmentSubject; set => _TextEditAppointmentSubject = value; }
        internal virtual Microsoft.Web.WebView2.WinForms.WebView2 WebView21 { get => _WebView21; set => _WebView21 = value; }
        internal virtual DevExpress.XtraBars.Docking.CustomHeaderButton btn { get => _btn; set => _btn = value; }

        private void InitializeComponent()
        {
            components = new System.ComponentModel.Container();
            RichEditControl1 = new DevExpress.XtraRichEdit.RichEditControl();
            PreviewHandlerHostControl1 = new Elledex.PreviewHandler.PreviewHandlerHost.PreviewHandlerHostControl();
            SpreadsheetControl1 = new DevExpress.XtraSpreadsheet.SpreadsheetControl();
            PictureEdit1 = new DevExpress.XtraEditors.PictureEdit();
            _ContainerFixComponent1 = new Elledex.VisualStudioHelper.ContainerFixComponent();
            TimerControl1 = new TimerControl();
            LayoutControlAppointment = new DevExpress.XtraLayout.LayoutControl();
            TextEditAppointmentSubject = new DevExpress.XtraEditors.TextEdit();
            _LayoutControlGroupAppointment = new DevExpress.XtraLayout.LayoutControlGroup();
            _LayoutControlItem1 = new DevExpress.XtraLayout.LayoutControlItem();
            _LayoutControlItemAppointmentSubject = new DevExpress.XtraLayout.LayoutControlItem();
            _SimpleButtonSaveAppointment = new DevExpress.XtraEditors.SimpleButton();
            _LayoutControlItem2 = new DevExpress.XtraLayout.LayoutControlItem();
            WebView21 = new Microsoft.Web.WebView2.WinForms.WebView2();

            LayoutControlAppointment.Root = _LayoutControlGroupAppointment;
            _LayoutControlGroupAppointment.AddItem(_LayoutControlItem1);
            LayoutControlAppointment.Controls.Add(_SimpleButtonSaveAppointment);
            _LayoutControlItem1.Control = _SimpleButtonSaveAppointment;
            _LayoutControlGroupAppointment.AddItem(_LayoutControlItemAppointmentSubject);
            LayoutControlAppointment.Controls.Add(TextEditAppointmentSubject);
            _LayoutControlItemAppointmentSubject.Control = TextEditAppointmentSubject;
            _LayoutControlGroupAppointment.AddItem(_LayoutControlItem2);
            LayoutControlAppointment.Controls.Add(TimerControl1);
            _LayoutControlItem2.Control = TimerControl1;
            _SimpleButtonSaveAppointment.Text = "Speichern";
            Controls.Add(LayoutControlAppointment);
            LayoutControlAppointment.Dock = System.Windows.Forms.DockStyle.Fill;
            LayoutControlAppointment.Visible = false;
            Controls.Add(RichEditControl1);
            RichEditControl1.Dock = System.Windows.Forms.DockStyle.Fill;
            Controls.Add(PreviewHandlerHostControl1);
            Controls.Add(SpreadsheetControl1);
            Controls.Add(PictureEdit1);
            Controls.Add(WebView21);
            PictureEdit1.ImageEditorDialogClosed += PictureEdit1_ImageEditorDialogClosed;
            PictureEdit1.PopupMenuShowing += PictureEdit1_PopupMenuShowing;
            RichEditControl1.DocumentLoaded += RichEditControl1_DocumentLoaded;
            RichEditControl1.EncryptedFilePasswordCheckFailed += RichEditControl1_EncryptedFilePasswordCheckFailed;
            RichEditControl1.EncryptedFilePasswordRequested += RichEditControl1_EncryptedFilePasswordRequested;
            _SimpleButtonSaveAppointment.Click += SimpleButtonSaveAppointment_Click;
            WebView21.NavigationStarting += WebView21_NavigationStarting;
            WebView21.VisibleChanged += WebView21_VisibleChanged;

            Name = "PreviewControl";
            Size = new System.Drawing.Size(1000, 700);
        }
    }
}
