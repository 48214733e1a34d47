// The designer layout this class had no copy of: every control it declares, created, captioned and placed
// once (the viewers filling the control, the appointment's subject, time tracking and save button in their
// own layout items), and hooked to the handlers the class holds.
namespace Elledex.Forms
{
    public partial class PreviewControl
    {
        /// <summary>
        /// These setters only swap the backing field. Unlike webViewCore and btnPictureEdit, they
        /// move no event handlers, so a control replaced after InitializeComponent loses the
        /// handlers hooked there.
        /// </summary>
        internal virtual DevExpress.XtraRichEdit.RichEditControl RichEditControl1 { get => _RichEditControl1; set => _RichEditControl1 = value; }
        internal virtual Elledex.PreviewHandler.PreviewHandlerHost.PreviewHandlerHostControl PreviewHandlerHostControl1 { get => _PreviewHandlerHostControl1; set => _PreviewHandlerHostControl1 = value; }
        internal virtual DevExpress.XtraSpreadsheet.SpreadsheetControl SpreadsheetControl1 { get => _SpreadsheetControl1; set => _SpreadsheetControl1 = value; }
        internal virtual DevExpress.XtraEditors.PictureEdit PictureEdit1 { get => _PictureEdit1; set => _PictureEdit1 = value; }
        internal virtual TimerControl TimerControl1 { get => _TimerControl1; set => _TimerControl1 = value; }
        internal virtual DevExpress.XtraLayout.LayoutControl LayoutControlAppointment { get => _LayoutControlAppointment; set => _LayoutControlAppointment = value; }
        internal virtual DevExpress.XtraEditors.TextEdit TextEditAppointmentSubject { get => _TextEditAppointmentSubject; set => _TextEditAppointmentSubject = value; }
        internal virtual Microsoft.Web.WebView2.WinForms.WebView2 WebView21 { get => _WebView21; set => _WebView21 = value; }
        /// <summary>
        /// The same field that HeaderButton reads and writes; InitializeComponent does not create
        /// it.
        /// </summary>
        internal virtual DevExpress.XtraBars.Docking.CustomHeaderButton btn { get => _btn; set => _btn = value; }

        /// <summary>
        /// Every control is created before any is configured, because the layout loop and the
        /// viewer loop each refer to several of them. RichEditControl1 is the only viewer left
        /// visible at start.
        /// </summary>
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

            // An appointment: the button that saves it above its subject and its time tracking, each in its own item.
            LayoutControlAppointment.Name = "LayoutControlAppointment";
            LayoutControlAppointment.Root = _LayoutControlGroupAppointment;
            _LayoutControlGroupAppointment.TextVisible = false;
            _LayoutControlGroupAppointment.GroupBordersVisible = false;
            TextEditAppointmentSubject.Name = "TextEditAppointmentSubject";
            TimerControl1.Name = "TimerControl1";
            TimerControl1.Height = 560;
            _SimpleButtonSaveAppointment.Name = "SimpleButtonSaveAppointment";
            _SimpleButtonSaveAppointment.Text = "Speichern";
            foreach (var (item, control, caption) in new (DevExpress.XtraLayout.LayoutControlItem, System.Windows.Forms.Control, string)[] {
                (_LayoutControlItem1, _SimpleButtonSaveAppointment, ""), (_LayoutControlItemAppointmentSubject, TextEditAppointmentSubject, "Betreff"), (_LayoutControlItem2, TimerControl1, "") })
            {
                item.Name = control.Name + "item";
                item.Text = caption;
                _LayoutControlGroupAppointment.AddItem(item);
                LayoutControlAppointment.Controls.Add(control);
                item.Control = control;
            }
            // The viewers fill the control, one shown at a time (the document's kind picks it).
            WebView21.Name = "WebView21";
            foreach (var viewer in new System.Windows.Forms.Control[] { LayoutControlAppointment, RichEditControl1, PreviewHandlerHostControl1, SpreadsheetControl1, PictureEdit1, WebView21 })
            {
                viewer.Dock = System.Windows.Forms.DockStyle.Fill;
                viewer.Visible = viewer == RichEditControl1;
                Controls.Add(viewer);
            }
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
