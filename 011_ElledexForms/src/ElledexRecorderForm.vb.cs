/*
 * Declares the designer-side part of a DevExpress ribbon form for recording. It holds the ribbon
 * pages, groups, buttons, check items and editor repository items, an embedded Windows Media
 * Player control and a time label, along with the recorder, timer, hotkey and settings state the
 * form keeps. The constructor first subscribes the form's lifecycle and key handlers, then creates
 * the recorder, a Windows Forms timer and a HotKeys object bound to this form, and only then calls
 * InitializeComponent. Dispose releases the designer's component container before passing control
 * to the base form.
 */
using System.Diagnostics;
using System.Windows.Forms;

using DevExpress.XtraBars;
using DevExpress.XtraBars.Docking;
using DevExpress.XtraEditors;

using Microsoft.VisualBasic.CompilerServices;

using FormClosedEventArgs = System.Windows.Forms.FormClosedEventArgs;
using FormClosingEventArgs = System.Windows.Forms.FormClosingEventArgs;

namespace Elledex.Forms;

[DesignerGenerated]
public partial class ElledexRecorderForm : DevExpress.XtraBars.Ribbon.RibbonForm
{
    // Wird vom Windows Form-Designer benötigt.
    private System.ComponentModel.IContainer components;

    /// <summary>
    /// These designer-declared controls and ribbon items are reference fields, so they stay null
    /// until assigned, and the constructor calls InitializeComponent only after its own setup.
    /// </summary>
    private DevExpress.XtraBars.Ribbon.RibbonControl _RibbonControl;
    private DevExpress.XtraBars.Ribbon.RibbonPage _RibbonPageRecord;
    private DevExpress.XtraBars.Ribbon.RibbonPageGroup _RibbonPageGroupAction;
    private DevExpress.XtraBars.Ribbon.RibbonStatusBar _RibbonStatusBar;
    private AxWMPLib.AxWindowsMediaPlayer _AxWindowsMediaPlayer1;
    private DevExpress.XtraEditors.LabelControl _LabelControlCurrentTime;
    private DevExpress.XtraBars.BarButtonItem _BarButtonItemSaveAndClose;
    private DevExpress.XtraBars.BarButtonItem _BarButtonItemChangeRecStatus;
    private DevExpress.XtraBars.BarButtonItem _BarButtonItemActivatePhilipsConfig;
    private DevExpress.XtraBars.Ribbon.RibbonPage _RibbonPageConfig;
    private DevExpress.XtraBars.Ribbon.RibbonPageGroup _RibbonPageGroupPhilips;
    /// <summary>
    /// DevExpress repository items hold the editor settings (combo box, text, progress bar, track
    /// bar, button, check) that the BarEditItems show inside the ribbon.
    /// </summary>
    private DevExpress.XtraEditors.Repository.RepositoryItemComboBox _RepositoryItemComboBoxHotKey;
    private DevExpress.XtraBars.BarEditItem _BarEditItemModKey;
    private DevExpress.XtraEditors.Repository.RepositoryItemComboBox _RepositoryItemComboBoxModKey;
    private DevExpress.XtraBars.Ribbon.RibbonPageGroup _RibbonPageGroupGlobleHotkey;
    private DevExpress.XtraEditors.Repository.RepositoryItemTextEdit _RepositoryItemTextEditSkipTime;
    private DevExpress.XtraBars.BarStaticItem _BarStaticItemPlayState;
    private DevExpress.XtraBars.Ribbon.RibbonPageGroup _RibbonPageGroupStatus;
    private DevExpress.XtraBars.BarEditItem _BarEditItemProgressBarRec;
    private DevExpress.XtraEditors.Repository.RepositoryItemProgressBar _RepositoryItemProgressBar1;
    private DevExpress.XtraBars.BarStaticItem _BarStaticItemText;
    private DevExpress.XtraBars.BarEditItem _BarEditItemSkipTime;
    private DevExpress.XtraEditors.Repository.RepositoryItemComboBox _RepositoryItemComboBoxSkipTime;
    private DevExpress.XtraBars.Ribbon.RibbonPageGroup _RibbonPageGroupRecorderSettings;
    private DevExpress.XtraEditors.Repository.RepositoryItemTrackBar _RepositoryItemTrackBar1;
    private DevExpress.XtraBars.BarButtonItem _xxxBarButtonItemModusAnfügen;
    private DevExpress.XtraBars.BarButtonItem _BarButtonItemActivateSonyFS85USB;
    private DevExpress.XtraBars.BarButtonItem _xxxBarButtonItemModusEinfügen;
    private DevExpress.XtraBars.BarButtonItem _BarButtonItem1;
    private DevExpress.XtraBars.BarButtonItem _BarButtonItem2;
    private DevExpress.XtraBars.BarButtonItem _xxxxBarButtonItemModusUEberschreiben;
    private DevExpress.XtraBars.BarEditItem _BarEditItemHotKey;
    private DevExpress.XtraBars.BarEditItem _BarEditItem1;
    private DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit _RepositoryItemButtonEdit1;
    private DevExpress.XtraBars.BarCheckItem _xxxBarButtonItemModusUeberschreiben;
    private DevExpress.XtraBars.BarButtonItem _BarButtonItem3;
    private DevExpress.XtraBars.BarEditItem _BarEditItem2;
    private DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit _RepositoryItemCheckEdit1;
    private DevExpress.XtraBars.BarEditItem _BarEditItem3;
    private DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit _RepositoryItemButtonEdit2;
    private DevExpress.XtraBars.BarCheckItem _BarButtonItemModusEinfügen;
    private DevExpress.XtraBars.BarCheckItem _BarButtonItemModusUeberschreiben;
    private DevExpress.XtraBars.BarCheckItem _BarButtonItemModusAnfügen;
    private DevExpress.XtraBars.BarCheckItem _BarCheckItemJumpToStartAfterRecord;
    private Elledex.VisualStudioHelper.ContainerFixComponent _ContainerFixComponent1;

    /// <summary>
    /// Unlike the designer fields, these state fields are not touched here: _Subject and
    /// _WavFilePath start as null.
    /// </summary>
    private string _Subject;
    private string _WavFilePath;

    /// <summary>
    /// This delegate field of type RecordFinishedEventHandler stays null until a handler is stored
    /// in it.
    /// </summary>
    private RecordFinishedEventHandler RecordFinishedEvent;

    private ElledexRecorder _ElledexRecorder;
    private System.Windows.Forms.Timer _recTimer;
    private ElledexRecorderSettings settings;
    private bool flagNewFile;
    private HotKeys _GlobalHotKey;
    /// <summary>
    /// Because lasthotkey is typed as object, it can hold a value of any type, and it starts as
    /// null.
    /// </summary>
    private object lasthotkey;

    /// <summary>
    /// The order is fixed: handlers are attached first, then the recorder, timer and hotkey objects
    /// are created, and InitializeComponent runs last. That way those objects already exist when
    /// the controls are built.
    /// </summary>
    public ElledexRecorderForm()
    {
        GotFocus += ElledexRecorderForm_GotFocus;
        KeyDown += ElledexRecorderForm_KeyDown;
        Load += ElledexRecorderForm_Load;
        Activated += ElledexRecorderForm_Activated;
        FormClosed += ElledexRecorderForm_FormClosed;
        FormClosing += ElledexRecorderForm_FormClosing;
        Shown += ElledexRecorderForm_Shown;

        // This assigns through the ElledexRecorder member rather than the _ElledexRecorder
        // field, as do the recTimer and GlobalHotKey assignments below.
        ElledexRecorder = new ElledexRecorder();

        recTimer = new System.Windows.Forms.Timer();
        // HotKeys receives this form instance before InitializeComponent has run, so at that point
        // the form's controls are not yet built.
        GlobalHotKey = new HotKeys(this);
        InitializeComponent();
    }

    /// <summary>
    /// DebuggerNonUserCode makes the debugger step over this method by default.
    /// </summary>
    [DebuggerNonUserCode()]
    protected override void Dispose(bool disposing)
    {
        // The null check covers a container that was never assigned. When disposing is false, only
        // the base class cleanup runs.
        if (disposing && components != null)
        {
            components.Dispose();
        }

        // base.Dispose is called in every case, so the ribbon form always releases its own
        // resources.
        base.Dispose(disposing);
    }
}
