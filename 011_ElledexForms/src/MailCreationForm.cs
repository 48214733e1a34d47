/*
 * Declares the controls and fields of a DevExpress ribbon form: ribbon buttons and check items,
 * two tree lists, an attachment grid, a report preview control and a layout control with
 * splitters. It also holds the form's own state, including a signature collection shared by every
 * instance. The constructor first subscribes the form's own lifecycle events and creates the
 * preview throttle. It then lets InitializeComponent build the controls, and only after that
 * attaches handlers to those controls, because they do not exist before it runs. Dispose releases
 * the designer container and the throttle on an explicit dispose, then always defers to the base
 * form.
 */
using System;
using System.ComponentModel;
using System.Reactive.Disposables;
using System.Reactive.Linq;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using DevExpress.Data.Filtering;
using DevExpress.Utils;
using DevExpress.Utils.Helpers;
using DevExpress.XtraBars;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraGrid.Views.Grid.ViewInfo;
using DevExpress.XtraReports.UI;
using Elledex;
using Elledex.Core;
using Elledex.Enums;
using Elledex.Transfer;

namespace Elledex.Forms
{
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    public partial class MailCreationForm : DevExpress.XtraBars.Ribbon.RibbonForm
    {
        // Wird vom Windows Form-Designer benötigt.
        private System.ComponentModel.IContainer components;

        /// <summary>
        /// Each backing field carries AccessedThroughProperty naming the property through which it
        /// is read and written; the rest of the code uses that property name, as the constructor
        /// does with BarButtonItemCreateNewMail and the other controls it subscribes to.
        /// </summary>
        [AccessedThroughProperty("RibbonControl")]
        private DevExpress.XtraBars.Ribbon.RibbonControl _RibbonControl;
        [AccessedThroughProperty("RibbonPageStart")]
        private DevExpress.XtraBars.Ribbon.RibbonPage _RibbonPageStart;
        [AccessedThroughProperty("RibbonPageGroupAction")]
        private DevExpress.XtraBars.Ribbon.RibbonPageGroup _RibbonPageGroupAction;
        [AccessedThroughProperty("RibbonStatusBar")]
        private DevExpress.XtraBars.Ribbon.RibbonStatusBar _RibbonStatusBar;
        [AccessedThroughProperty("RibbonPageGroupOptions")]
        private DevExpress.XtraBars.Ribbon.RibbonPageGroup _RibbonPageGroupOptions;
        [AccessedThroughProperty("BarButtonItemCreateNewMail")]
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemCreateNewMail;
        [AccessedThroughProperty("BarButtonItemMailSendCancel")]
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemMailSendCancel;
        [AccessedThroughProperty("BarCheckItemMailSendOptionsVerteilerIntern")]
        private DevExpress.XtraBars.BarCheckItem _BarCheckItemMailSendOptionsVerteilerIntern;
        [AccessedThroughProperty("BarCheckItemMailSendOptionsVerteilerExternBCC")]
        private DevExpress.XtraBars.BarCheckItem _BarCheckItemMailSendOptionsVerteilerExternBCC;
        [AccessedThroughProperty("BarCheckItemMailSendOptionsVerteilerExtern")]
        private DevExpress.XtraBars.BarCheckItem _BarCheckItemMailSendOptionsVerteilerExtern;
        [AccessedThroughProperty("BarCheckItemMailSendOptionsReadReceiptRequested")]
        private DevExpress.XtraBars.BarCheckItem _BarCheckItemMailSendOptionsReadReceiptRequested;
        [AccessedThroughProperty("BarCheckItemMailSendOptionsSendContact")]
        private DevExpress.XtraBars.BarCheckItem _BarCheckItemMailSendOptionsSendContact;
        [AccessedThroughProperty("RibbonPageGroupRecipients")]
        private DevExpress.XtraBars.Ribbon.RibbonPageGroup _RibbonPageGroupRecipients;
        [AccessedThroughProperty("LayoutControl1")]
        private DevExpress.XtraLayout.LayoutControl _LayoutControl1;
        [AccessedThroughProperty("PreviewControl1")]
        private PreviewControl _PreviewControl1;
        [AccessedThroughProperty("TreeListSignatures")]
        private DevExpress.XtraTreeList.TreeList _TreeListSignatures;
        [AccessedThroughProperty("TreeListColumnName")]
        private DevExpress.XtraTreeList.Columns.TreeListColumn _TreeListColumnName;
        [AccessedThroughProperty("LayoutControlGroup1")]
        private DevExpress.XtraLayout.LayoutControlGroup _LayoutControlGroup1;
        [AccessedThroughProperty("LayoutControlItemSignatures")]
        private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemSignatures;
        [AccessedThroughProperty("LayoutControlItemPreview")]
        private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemPreview;
        [AccessedThroughProperty("SplitterItem1")]
        private DevExpress.XtraLayout.SplitterItem _SplitterItem1;
        [AccessedThroughProperty("TreeListColumnPath")]
        private DevExpress.XtraTreeList.Columns.TreeListColumn _TreeListColumnPath;
        [AccessedThroughProperty("RibbonPageGroupEdit")]
        private DevExpress.XtraBars.Ribbon.RibbonPageGroup _RibbonPageGroupEdit;
        [AccessedThroughProperty("BarButtonItemMoveUp")]
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemMoveUp;
        [AccessedThroughProperty("BarButtonItemMoveDown")]
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemMoveDown;
        [AccessedThroughProperty("BarButtonItemRemove")]
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemRemove;
        [AccessedThroughProperty("TreeListSelection")]
        private DevExpress.XtraTreeList.TreeList _TreeListSelection;
        [AccessedThroughProperty("colName2")]
        private DevExpress.XtraTreeList.Columns.TreeListColumn _colName2;
        [AccessedThroughProperty("TreeListColumn1")]
        private DevExpress.XtraTreeList.Columns.TreeListColumn _TreeListColumn1;
        [AccessedThroughProperty("LayoutControlItemSelection")]
        private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemSelection;
        [AccessedThroughProperty("SplitterItem2")]
        private DevExpress.XtraLayout.SplitterItem _SplitterItem2;
        [AccessedThroughProperty("ButtonCancel")]
        private System.Windows.Forms.Button _ButtonCancel;
        [AccessedThroughProperty("GridControlAttachments")]
        private DevExpress.XtraGrid.GridControl _GridControlAttachments;
        [AccessedThroughProperty("GridViewAttachments")]
        private DevExpress.XtraGrid.Views.Grid.GridView _GridViewAttachments;
        [AccessedThroughProperty("LayoutControlItemAttachments")]
        private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemAttachments;
        [AccessedThroughProperty("SplitterItem3")]
        private DevExpress.XtraLayout.SplitterItem _SplitterItem3;
        [AccessedThroughProperty("BarCheckItemMailSendOptionsSetLetterTitle")]
        private DevExpress.XtraBars.BarCheckItem _BarCheckItemMailSendOptionsSetLetterTitle;
        [AccessedThroughProperty("ContainerFixComponent1")]
        private Elledex.VisualStudioHelper.ContainerFixComponent _ContainerFixComponent1;
        [AccessedThroughProperty("BarButtonItemRestoreWindow")]
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemRestoreWindow;
        [AccessedThroughProperty("BarButtonItemAddAttachmentSelectionNormal")]
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemAddAttachmentSelectionNormal;
        [AccessedThroughProperty("BarButtonItemAddAttachmentSelectionPDF")]
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemAddAttachmentSelectionPDF;
        [AccessedThroughProperty("BarButtonItemAddAttachmentSelectionSharepoint")]
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemAddAttachmentSelectionSharepoint;
        [AccessedThroughProperty("RibbonPageGroupAttachments")]
        private DevExpress.XtraBars.Ribbon.RibbonPageGroup _RibbonPageGroupAttachments;

        /// <summary>
        /// Static, so one collection is shared by every MailCreationForm in the process; entries
        /// added by one form stay visible to later forms after it closes.
        /// </summary>
        private static readonly FileSystemEntryCollection signatures = new FileSystemEntryCollection();
        /// <summary>
        /// Unlike signatures, this collection belongs to a single form instance and is discarded
        /// with it.
        /// </summary>
        private readonly FileSystemEntryCollection templates = new FileSystemEntryCollection();
        private readonly MailWorkerItem mailWorkerItem = new MailWorkerItem();
        private bool doNotSaveLayout;
        /// <summary>
        /// Collects IDisposable subscriptions so they can all be released through one Dispose call
        /// on this collection.
        /// </summary>
        private readonly CompositeDisposable dispColl = new CompositeDisposable();
        /// <summary>
        /// Starts false, as every bool field does, until code sets it.
        /// </summary>
        private bool flagShown;
        /// <summary>
        /// Both names are compile-time constants, so each use embeds the string directly instead of
        /// reading a field.
        /// </summary>
        private const string SetLetterTitleXml = "SetLetterTitle.xml";
        private const string MailCreationFormSignaturesExpandStatus = "MailCreationFormSignaturesExpandStatus.xml";
        /// <summary>
        /// Typed as object, so any value can be stored here and a reader must cast it before use.
        /// </summary>
        private object colEditorType;
        private object colEditorAttType;

        public MailCreationForm()
        {
            // These events belong to the form itself rather than to designer controls, so
            // subscribing to them before InitializeComponent is valid.
            Load += MailCreationForm_Load;
            Closing += MailCreationForm_Closing;
            Shown += MailCreationForm_Shown;
            Activated += MailCreationForm_Activated;
            FormClosed += MailCreationForm_FormClosed;
            // The throttle is created before InitializeComponent and belongs to this form; Dispose
            // releases it and clears the field.
            throttlePreview = new Throttle<Action>(600);
            // Creates and assigns the designer controls; the control subscriptions below depend on
            // this having already run.
            InitializeComponent();
            // The handlers the designer's controls raise (the VB form wired them with Handles).
            BarButtonItemCreateNewMail.ItemClick += BarButtonItemCreateNewMail_ItemClick;
            // Each control is reached through its property, and those controls are only created by
            // InitializeComponent above, so moving these subscriptions ahead of that call would
            // fail on controls that do not yet exist.
            BarButtonItemMailSendCancel.ItemClick += BarButtonItemMailSendCancel_ItemClick;
            BarButtonItemMoveUp.ItemClick += BarButtonItemMoveUp_ItemClick;
            BarButtonItemMoveDown.ItemClick += BarButtonItemMoveDown_ItemClick;
            BarButtonItemRemove.ItemClick += BarButtonItemRemove_ItemClick;
            BarButtonItemRestoreWindow.ItemClick += BarButtonItemRestoreWindow_ItemClick;
            TreeListSelection.KeyDown += TreeListSelection_KeyDown;
            // AfterCheckNode fires after a node's check state has changed, so its handler sees the
            // new state.
            TreeListSignatures.AfterCheckNode += TreeListSignatures_AfterCheckNode;
            TreeListSignatures.DoubleClick += TreeListSignatures_DoubleClick;
            // The attachment grid's focus changes go to a handler whose name is not tied to the
            // attachment grid itself.
            GridViewAttachments.FocusedRowChanged += GridView_FocusedRowChanged;
        }

        // Das Formular überschreibt Dispose, um die Komponentenliste zu bereinigen.
        [global::System.Diagnostics.DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            // disposing is true only for an explicit Dispose call; on the finalizer path only the
            // base class runs, because managed objects such as the container and throttle may
            // already have been finalized.
            if (disposing)
            {
                if (components is not null)
                {
                    // Disposing the designer container also disposes every component that
                    // InitializeComponent registered in it.
                    components.Dispose();
                }

                if (throttlePreview is not null)
                {
                    throttlePreview.Dispose();
                    // Clearing the field means a repeated Dispose call skips the throttle instead
                    // of disposing it twice.
                    throttlePreview = null;
                }
            }

            // Runs on both the explicit and the finalizer path, so the base form always releases
            // its window handle and child controls, whatever the disposing flag.
            base.Dispose(disposing);
        }
    }
}
