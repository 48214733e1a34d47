/*
 * Exposes each control the designer builds as an internal virtual property over a backing field,
 * and the form's other code reaches the controls through these accessors. Most setters only store
 * the value. The setters for the type combo box, the discount editor, the start-time editor, the
 * duration editor, the activity lookup, the text memo and the subject editor also move event
 * subscriptions: they detach the form's handlers from the control being replaced and attach them
 * to the new one. Wiring therefore follows whatever control is assigned, and assigning null leaves
 * the handlers unattached.
 */
using System;
using System.Collections.Generic;
using Elledex.VisualStudioHelper;

namespace Elledex.Forms;

/// <summary>The controls that InitializeComponent creates and no other piece declares, wired to the handlers that the form's code holds for them.</summary>
public partial class TimerControl
{
    /// <summary>
    /// Reading or replacing this control subscribes no events, and the same holds for the layout
    /// items, groups and separators below.
    /// </summary>
    internal virtual DevExpress.XtraEditors.CheckEdit CheckEditIntern { get => _CheckEditIntern; set => _CheckEditIntern = value; }
    internal virtual DevExpress.XtraEditors.CheckEdit CheckEditTerminCreateReport { get => _CheckEditTerminCreateReport; set => _CheckEditTerminCreateReport = value; }
    /// <summary>
    /// Detaching from the old control before storing the new one leaves at most one Validated
    /// subscription. Assigning the same instance twice still leaves a single one, because the first
    /// step removes it and the last step adds it back.
    /// </summary>
    internal virtual DevExpress.XtraEditors.ComboBoxEdit ComboBoxEditTyp { get => _ComboBoxEditTyp; set { if (_ComboBoxEditTyp != null) { _ComboBoxEditTyp.Validated -= ComboBoxEditTyp_Validated; } _ComboBoxEditTyp = value; if (_ComboBoxEditTyp != null) { _ComboBoxEditTyp.Validated += ComboBoxEditTyp_Validated; } } }
    internal virtual ContainerFixComponent ContainerFixComponent1 { get => _ContainerFixComponent1; set => _ContainerFixComponent1 = value; }
    internal virtual DevExpress.XtraLayout.LayoutControl LayoutControl1 { get => _LayoutControl1; set => _LayoutControl1 = value; }
    internal virtual DevExpress.XtraLayout.LayoutControlGroup LayoutControlGroup2 { get => _LayoutControlGroup2; set => _LayoutControlGroup2 = value; }
    internal virtual DevExpress.XtraLayout.LayoutControlGroup LayoutControlGroupRoot { get => _LayoutControlGroupRoot; set => _LayoutControlGroupRoot = value; }
    internal virtual DevExpress.XtraLayout.LayoutControlGroup LayoutControlGroupTime { get => _LayoutControlGroupTime; set => _LayoutControlGroupTime = value; }
    internal virtual DevExpress.XtraLayout.LayoutControlItem LayoutControlItem1 { get => _LayoutControlItem1; set => _LayoutControlItem1 = value; }
    internal virtual DevExpress.XtraLayout.LayoutControlItem LayoutControlItemDifferenz { get => _LayoutControlItemDifferenz; set => _LayoutControlItemDifferenz = value; }
    internal virtual DevExpress.XtraLayout.LayoutControlItem LayoutControlItemDifferenzDuration { get => _LayoutControlItemDifferenzDuration; set => _LayoutControlItemDifferenzDuration = value; }
    internal virtual DevExpress.XtraLayout.LayoutControlItem LayoutControlItemDuration { get => _LayoutControlItemDuration; set => _LayoutControlItemDuration = value; }
    internal virtual DevExpress.XtraLayout.LayoutControlItem LayoutControlItemDurationText { get => _LayoutControlItemDurationText; set => _LayoutControlItemDurationText = value; }
    internal virtual DevExpress.XtraLayout.LayoutControlItem LayoutControlItemIntern { get => _LayoutControlItemIntern; set => _LayoutControlItemIntern = value; }
    internal virtual DevExpress.XtraLayout.LayoutControlItem LayoutControlItemRabatt1 { get => _LayoutControlItemRabatt1; set => _LayoutControlItemRabatt1 = value; }
    internal virtual DevExpress.XtraLayout.LayoutControlItem LayoutControlItemStart { get => _LayoutControlItemStart; set => _LayoutControlItemStart = value; }
    internal virtual DevExpress.XtraLayout.LayoutControlItem LayoutControlItemStartDate { get => _LayoutControlItemStartDate; set => _LayoutControlItemStartDate = value; }
    internal virtual DevExpress.XtraLayout.LayoutControlItem LayoutControlItemStatus { get => _LayoutControlItemStatus; set => _LayoutControlItemStatus = value; }
    internal virtual DevExpress.XtraLayout.LayoutControlItem LayoutControlItemStatus1 { get => _LayoutControlItemStatus1; set => _LayoutControlItemStatus1 = value; }
    internal virtual DevExpress.XtraLayout.LayoutControlItem LayoutControlItemTerminText { get => _LayoutControlItemTerminText; set => _LayoutControlItemTerminText = value; }
    internal virtual DevExpress.XtraLayout.LayoutControlItem LayoutControlItemVorgangBetreff { get => _LayoutControlItemVorgangBetreff; set => _LayoutControlItemVorgangBetreff = value; }
    internal virtual DevExpress.XtraLayout.LayoutControlItem LayoutControlItemWork { get => _LayoutControlItemWork; set => _LayoutControlItemWork = value; }
    internal virtual DevExpress.XtraLayout.SimpleSeparator SimpleSeparator1 { get => _SimpleSeparator1; set => _SimpleSeparator1 = value; }
    internal virtual DevExpress.XtraLayout.SimpleSeparator SimpleSeparator2 { get => _SimpleSeparator2; set => _SimpleSeparator2 = value; }
    internal virtual DevExpress.XtraLayout.SimpleSeparator SimpleSeparator3 { get => _SimpleSeparator3; set => _SimpleSeparator3 = value; }
    /// <summary>
    /// The property is typed as a plain TextEdit, yet its EditValueChanged is rewired on each
    /// assignment in the same way as the other editors with handlers. Assigning null leaves no
    /// handler attached.
    /// </summary>
    internal virtual DevExpress.XtraEditors.TextEdit SpinEditRabatt1 { get => _SpinEditRabatt1; set { if (_SpinEditRabatt1 != null) { _SpinEditRabatt1.EditValueChanged -= SpinEditRabatt1_EditValueChanged; } _SpinEditRabatt1 = value; if (_SpinEditRabatt1 != null) { _SpinEditRabatt1.EditValueChanged += SpinEditRabatt1_EditValueChanged; } } }
    /// <summary>
    /// This setter attaches no handler, unlike the start-time editor below, whose change handler
    /// recomputes the end.
    /// </summary>
    internal virtual DevExpress.XtraEditors.DateEdit StartDateEdit { get => _StartDateEdit; set => _StartDateEdit = value; }
    /// <summary>
    /// Its EditValueChanged handler recomputes TimerInfos._End from the picked time and the stored
    /// duration. It does so only when TimerInfos is set and the editor holds a DateTime, so a
    /// cleared editor leaves the end unchanged.
    /// </summary>
    internal virtual DevExpress.XtraEditors.TimeEdit StartTimeEdit { get => _StartTimeEdit; set { if (_StartTimeEdit != null) { _StartTimeEdit.EditValueChanged -= StartTimeEdit_EditValueChanged; } _StartTimeEdit = value; if (_StartTimeEdit != null) { _StartTimeEdit.EditValueChanged += StartTimeEdit_EditValueChanged; } } }
    internal virtual DevExpress.XtraEditors.ComboBoxEdit TerminAbrechnungsStatusComboBoxEdit { get => _TerminAbrechnungsStatusComboBoxEdit; set => _TerminAbrechnungsStatusComboBoxEdit = value; }
    internal virtual DevExpress.XtraScheduler.UI.DurationEdit TerminDifferenzDurationEdit { get => _TerminDifferenzDurationEdit; set => _TerminDifferenzDurationEdit = value; }
    internal virtual DevExpress.XtraEditors.TextEdit TerminDifferenzTextEdit { get => _TerminDifferenzTextEdit; set => _TerminDifferenzTextEdit = value; }
    /// <summary>
    /// This wires DurationChanged rather than EditValueChanged. Its handler keeps the stored start
    /// and sets the end to the start plus the new duration, so a start of 08:00 with a duration of
    /// 2:00 gives an end of 10:00. Nothing happens when the editor's value is not a TimeSpan.
    /// </summary>
    internal virtual DevExpress.XtraScheduler.UI.DurationEdit TerminDurationEdit { get => _TerminDurationEdit; set { if (_TerminDurationEdit != null) { _TerminDurationEdit.DurationChanged -= TerminDurationEdit_DurationChanged; } _TerminDurationEdit = value; if (_TerminDurationEdit != null) { _TerminDurationEdit.DurationChanged += TerminDurationEdit_DurationChanged; } } }
    internal virtual DevExpress.XtraEditors.TextEdit TerminDurationTextEdit { get => _TerminDurationTextEdit; set => _TerminDurationTextEdit = value; }
    /// <summary>
    /// ResetTimerInfos points this binding source at a freshly created row, which rebinds the
    /// editors to that new row after a reset.
    /// </summary>
    internal virtual System.Windows.Forms.BindingSource TerminRowBindingSource { get => _TerminRowBindingSource; set => _TerminRowBindingSource = value; }
    /// <summary>
    /// EditValueChanged moves from the replaced lookup to the new one, so the activity handler
    /// fires only for the control currently held.
    /// </summary>
    internal virtual DevExpress.XtraEditors.LookUpEdit TerminTaetigkeitLookUpEdit { get => _TerminTaetigkeitLookUpEdit; set { if (_TerminTaetigkeitLookUpEdit != null) { _TerminTaetigkeitLookUpEdit.EditValueChanged -= TerminTaetigkeitLookUpEdit_EditValueChanged; } _TerminTaetigkeitLookUpEdit = value; if (_TerminTaetigkeitLookUpEdit != null) { _TerminTaetigkeitLookUpEdit.EditValueChanged += TerminTaetigkeitLookUpEdit_EditValueChanged; } } }
    /// <summary>
    /// Three subscriptions follow the control here: KeyUp and KeyDown on the memo itself, and
    /// BeforeShowMenu on its Properties object, which is a separate event source. All three are
    /// removed from the old memo before any is added to the new one, so a replaced memo no longer
    /// reaches these handlers.
    /// </summary>
    internal virtual DevExpress.XtraEditors.MemoEdit TerminTextMemoEdit { get => _TerminTextMemoEdit; set { if (_TerminTextMemoEdit != null) { _TerminTextMemoEdit.KeyUp -= TerminTextMemoEdit_KeyUp; _TerminTextMemoEdit.Properties.BeforeShowMenu -= TerminTextMemoEdit_Properties_BeforeShowMenu; _TerminTextMemoEdit.KeyDown -= TerminTextMemoEdit_KeyDown; } _TerminTextMemoEdit = value; if (_TerminTextMemoEdit != null) { _TerminTextMemoEdit.KeyUp += TerminTextMemoEdit_KeyUp; _TerminTextMemoEdit.Properties.BeforeShowMenu += TerminTextMemoEdit_Properties_BeforeShowMenu; _TerminTextMemoEdit.KeyDown += TerminTextMemoEdit_KeyDown; } } }
    /// <summary>
    /// Only KeyDown is wired, and it moves to whichever subject editor is assigned.
    /// </summary>
    internal virtual DevExpress.XtraEditors.TextEdit VorgangBetreffTextEdit { get => _VorgangBetreffTextEdit; set { if (_VorgangBetreffTextEdit != null) { _VorgangBetreffTextEdit.KeyDown -= VorgangBetreffTextEdit_KeyDown; } _VorgangBetreffTextEdit = value; if (_VorgangBetreffTextEdit != null) { _VorgangBetreffTextEdit.KeyDown += VorgangBetreffTextEdit_KeyDown; } } }
}
