/*
 * Sets up a preview user control that holds one field for each kind of viewer: rich text,
 * spreadsheet, picture, PDF, web view, a preview-handler host, and an appointment-subject layout
 * with a save button. The constructor first subscribes the Load and Disposed handlers, then builds
 * the disposable collection, the header button and the picture menu item, and only then calls
 * InitializeComponent. Dispose releases the designer's component container before handing off to
 * the base control.
 */
#pragma warning disable CA1416, IDE1006, CS0109, IDE0003

using DevExpress.XtraEditors;
using DevExpress.XtraRichEdit;
using DevExpress.XtraSpreadsheet;
using Elledex.PreviewHandler.PreviewHandlerHost;
using Elledex.VisualStudioHelper;
using Microsoft.VisualBasic.CompilerServices;
using Microsoft.Web.WebView2.WinForms;
using PostSharp.Patterns.Diagnostics;

namespace Elledex.Forms;

[DesignerGenerated()]
[Log(AttributePriority = short.MaxValue)]
public partial class PreviewControl : XtraUserControl
{
    // Wird vom Windows Form-Designer benötigt.
    private System.ComponentModel.IContainer components = null;

    private RichEditControl _RichEditControl1;
    private PreviewHandlerHostControl _PreviewHandlerHostControl1;
    private SpreadsheetControl _SpreadsheetControl1;
    private PictureEdit _PictureEdit1;
    private ContainerFixComponent _ContainerFixComponent1;
    private TimerControl _TimerControl1;
    private DevExpress.XtraLayout.LayoutControl _LayoutControlAppointment;
    private TextEdit _TextEditAppointmentSubject;
    private DevExpress.XtraLayout.LayoutControlGroup _LayoutControlGroupAppointment;
    private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItem1;
    private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemAppointmentSubject;
    private SimpleButton _SimpleButtonSaveAppointment;
    private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItem2;
    private WebView2 _WebView21;

    /// <summary>
    /// Readonly, so it can only be assigned in the constructor, which creates it before any handler
    /// can run.
    /// </summary>
    private readonly System.Reactive.Disposables.CompositeDisposable dispColl;
    public const string PräfixWeb = "http";

    private DevExpress.XtraBars.Docking.CustomHeaderButton _btn;

    private Microsoft.Web.WebView2.Core.CoreWebView2 _webViewCore;

    private DevExpress.Utils.Menu.DXMenuItem _btnPictureEdit;

    private string _FilePath;
    private bool blockAppointmentEditing = false;
    private bool blockAppointmentHandlerAdded = false;

    private DevExpress.XtraPdfViewer.PdfViewer _PdfViewer1;

    public PreviewControl() : base()
    {
        base.Disposed += PreviewControl_Disposed;
        base.Load += PreviewControl_Load;
        dispColl = new System.Reactive.Disposables.CompositeDisposable();
        // The captions are German UI text, kept as they are; the button is created before
        // InitializeComponent, like the menu item below.
        HeaderButton = new DevExpress.XtraBars.Docking.CustomHeaderButton()
        {
            Caption = "Webseite verlinken",
            ToolTip = "Die aktuelle Webseite im Vorschaufenster als Link im Vorgang speichern"
        };
        btnPictureEdit = new DevExpress.Utils.Menu.DXMenuItem() { Caption = "Bearbeiten" };
        InitializeComponent();
    }

    // UserControl überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    [System.Diagnostics.DebuggerNonUserCode()]
    protected override void Dispose(bool disposing)
    {
        // The container stays null when the designer adds no components, and disposing is false on
        // the finalizer path, where managed objects must not be touched.
        if (disposing && components is not null)
        {
            components.Dispose();
        }
        // Runs in every case, so the base control is released even when there is no container.
        base.Dispose(disposing);
    }
}
