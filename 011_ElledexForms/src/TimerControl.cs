/*
 * Sets up a WinForms user control built from DevExpress layout items and editors for one row's
 * duration, start date and time, differences, activity, text, status, discount and flags, with a
 * binding source for data. The constructor subscribes the control's Load and Disposed events,
 * creates a shared disposable collection and then builds the designer layout. Dispose releases the
 * designer component container before handing off to the base class.
 */
namespace Elledex.Forms
{
    using DevExpress.XtraEditors;
    using DevExpress.XtraEditors.DXErrorProvider;
    using DevExpress.XtraLayout;
    using DevExpress.XtraScheduler.UI;
    using Elledex.Contracts;
    using Elledex.Core;
    using Elledex.Enums;
    using PGK.Extensions;
    using System.ComponentModel;
    using System.Diagnostics;
    using System.Runtime.CompilerServices;
    using System.Threading;
    using System.Windows.Forms;


    /// <summary>
    /// Steuerelement zur Bearbeitung eines Arbeitsschritts bzw.
    /// Logeintrag für die Zeiterfassung.
    /// </summary>
    [Microsoft.VisualBasic.CompilerServices.DesignerGenerated]
    public partial class TimerControl : XtraUserControl
    {
        /// <summary>
        /// Container for designer-created components. It stays null when none were added, which is
        /// why Dispose checks it before releasing it.
        /// </summary>
        private IContainer components;
        /// <summary>
        /// AccessedThroughProperty records the name of the property through which this field is
        /// reached. Each editor, layout item and separator field below follows the same pattern.
        /// </summary>
        [AccessedThroughProperty("LayoutControl1")]
        private LayoutControl _LayoutControl1;
        [AccessedThroughProperty("LayoutControlGroupRoot")]
        private LayoutControlGroup _LayoutControlGroupRoot;
        [AccessedThroughProperty("TerminDurationTextEdit")]
        private TextEdit _TerminDurationTextEdit;
        [AccessedThroughProperty("TerminAbrechnungsStatusComboBoxEdit")]
        private ComboBoxEdit _TerminAbrechnungsStatusComboBoxEdit;
        [AccessedThroughProperty("TerminDurationEdit")]
        private DurationEdit _TerminDurationEdit;
        [AccessedThroughProperty("VorgangBetreffTextEdit")]
        private TextEdit _VorgangBetreffTextEdit;
        [AccessedThroughProperty("TerminDifferenzTextEdit")]
        private TextEdit _TerminDifferenzTextEdit;
        [AccessedThroughProperty("TerminTaetigkeitLookUpEdit")]
        private LookUpEdit _TerminTaetigkeitLookUpEdit;
        [AccessedThroughProperty("TerminTextMemoEdit")]
        private MemoEdit _TerminTextMemoEdit;
        [AccessedThroughProperty("TerminDifferenzDurationEdit")]
        private DurationEdit _TerminDifferenzDurationEdit;
        [AccessedThroughProperty("LayoutControlItemVorgangBetreff")]
        private LayoutControlItem _LayoutControlItemVorgangBetreff;
        [AccessedThroughProperty("LayoutControlItemDifferenzDuration")]
        private LayoutControlItem _LayoutControlItemDifferenzDuration;
        [AccessedThroughProperty("LayoutControlItemTerminText")]
        private LayoutControlItem _LayoutControlItemTerminText;
        [AccessedThroughProperty("LayoutControlItemDifferenz")]
        private LayoutControlItem _LayoutControlItemDifferenz;
        [AccessedThroughProperty("LayoutControlItemDuration")]
        private LayoutControlItem _LayoutControlItemDuration;
        [AccessedThroughProperty("LayoutControlItemDurationText")]
        private LayoutControlItem _LayoutControlItemDurationText;
        [AccessedThroughProperty("StartTimeEdit")]
        private TimeEdit _StartTimeEdit;
        [AccessedThroughProperty("LayoutControlGroupTime")]
        private LayoutControlGroup _LayoutControlGroupTime;
        [AccessedThroughProperty("LayoutControlItemStart")]
        private LayoutControlItem _LayoutControlItemStart;
        /// <summary>
        /// Binding source that the editors can be bound to for a data row.
        /// </summary>
        [AccessedThroughProperty("TerminRowBindingSource")]
        private BindingSource _TerminRowBindingSource;
        [AccessedThroughProperty("SimpleSeparator2")]
        private SimpleSeparator _SimpleSeparator2;
        [AccessedThroughProperty("SimpleSeparator1")]
        private SimpleSeparator _SimpleSeparator1;
        [AccessedThroughProperty("SimpleSeparator3")]
        private SimpleSeparator _SimpleSeparator3;
        [AccessedThroughProperty("ComboBoxEditTyp")]
        private ComboBoxEdit _ComboBoxEditTyp;
        [AccessedThroughProperty("LayoutControlGroup2")]
        private LayoutControlGroup _LayoutControlGroup2;
        [AccessedThroughProperty("StartDateEdit")]
        private DateEdit _StartDateEdit;
        [AccessedThroughProperty("LayoutControlItemStartDate")]
        private LayoutControlItem _LayoutControlItemStartDate;
        [AccessedThroughProperty("ContainerFixComponent1")]
        private Elledex.VisualStudioHelper.ContainerFixComponent _ContainerFixComponent1;
        [AccessedThroughProperty("SpinEditRabatt1")]
        private TextEdit _SpinEditRabatt1;
        [AccessedThroughProperty("LayoutControlItemWork")]
        private LayoutControlItem _LayoutControlItemWork;
        [AccessedThroughProperty("LayoutControlItemStatus")]
        private LayoutControlItem _LayoutControlItemStatus;
        [AccessedThroughProperty("LayoutControlItemStatus1")]
        private LayoutControlItem _LayoutControlItemStatus1;
        [AccessedThroughProperty("LayoutControlItemRabatt1")]
        private LayoutControlItem _LayoutControlItemRabatt1;
        [AccessedThroughProperty("CheckEditIntern")]
        private CheckEdit _CheckEditIntern;
        [AccessedThroughProperty("LayoutControlItemIntern")]
        private LayoutControlItem _LayoutControlItemIntern;
        [AccessedThroughProperty("CheckEditTerminCreateReport")]
        private CheckEdit _CheckEditTerminCreateReport;
        [AccessedThroughProperty("LayoutControlItem1")]
        private LayoutControlItem _LayoutControlItem1;

        /// <summary>
        /// Readonly, so it can only be assigned in the constructor and holds one collection for the
        /// control's whole lifetime. A CompositeDisposable disposes every item added to it when it
        /// is itself disposed.
        /// </summary>
        private readonly System.Reactive.Disposables.CompositeDisposable dispColl;
        /// <summary>
        /// Nullable and unset at construction. A CancellationTokenSource lets work that was handed
        /// its token be cancelled.
        /// </summary>
        private CancellationTokenSource? spellcheckerCTS;
        private string? _AppointmentSubject;
        /// <summary>
        /// Nullable typed dataset row, unset until the control is given one.
        /// </summary>
        private dsTermin.TerminRow? _timerInfos;
        public TimerControl()
        {
            // Both handlers are subscribed before InitializeComponent, so they are attached before
            // the designer layout is built.
            this.Load += this.TimerControl_Load;
            this.Disposed += this.TimerControl_Disposed;
            // Created ahead of InitializeComponent so the collection already exists while the
            // designer code runs.
            this.dispColl = new System.Reactive.Disposables.CompositeDisposable();
            this.InitializeComponent();
        }
        /// <summary>
        /// Starts as false, the default for bool.
        /// </summary>
        private bool menuAdded;

        /// <summary>
        /// DebuggerNonUserCode makes the debugger step over this method.
        /// </summary>
        [DebuggerNonUserCode]
        protected override void Dispose(bool disposing)
        {
            // When disposing is false, as on the finalizer path, the managed container is left
            // alone. Otherwise it is released only if it was created.
            if (disposing && this.components != null)
            {
                this.components.Dispose();
            }
            // Always reached, so the base class runs its own cleanup on both paths.
            base.Dispose(disposing);
        }
    }
}
