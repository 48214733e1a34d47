/*
 * Exposes the form's editors, address lookups, ribbon buttons, binding source and popup menu as
 * internal virtual properties over private backing fields, so form code reads and swaps them
 * through one place. For controls that raise events, the setter first detaches the form's handlers
 * from the control being replaced, then stores the new one and attaches the same handlers to it.
 * Reassigning therefore moves the subscriptions rather than stacking them, and assigning null
 * leaves no handler attached. The numbered address lookups share one MouseDown handler and one
 * Validating handler, so anything field-specific in those handlers has to come from the sender
 * argument. Every setter is synchronized on the form instance.
 */
using Elledex.Core;
using System;
using System.ComponentModel;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using DevExpress.Data.Linq.Helpers;
using DevExpress.LookAndFeel;
using DevExpress.Utils;
using DevExpress.Utils.DragDrop;
using DevExpress.Utils.Menu;
using DevExpress.Utils.ViewInfo;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraGrid.Views.Base;
using DevExpress.XtraGrid.Views.Grid;
using DevExpress.XtraGrid.Views.Layout;
using DevExpress.XtraGrid.Views.Tile;
using PostSharp.Patterns.Diagnostics;
using PGK.Extensions;
using DevExpress.XtraBars;
using DevExpress.XtraGrid.Views.Tile.Drawing;

namespace Elledex.Forms
{
    public partial class ContactForm
    {
        /// <summary>
        /// Plain accessor: the setter only stores the control and wires no events, so swapping this
        /// editor changes no behaviour beyond the reference that other form code reads.
        /// </summary>
        internal virtual TextEdit RadioTelephoneNumberTextEdit
        {
            get
            {
                return _RadioTelephoneNumberTextEdit;
            }

            // MethodImplOptions.Synchronized on an instance member locks the form object for the
            // setter's duration. Two setters of this form can therefore never interleave, even
            // when one thread is detaching handlers while another assigns. The getters carry no
            // lock.
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _RadioTelephoneNumberTextEdit = value;
            }
        }

        internal virtual TextEdit TelexNumberTextEdit
        {
            get
            {
                return _TelexNumberTextEdit;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _TelexNumberTextEdit = value;
            }
        }

        /// <summary>
        /// Same plain store-only pattern as the other telephone editors; no handlers are attached
        /// here.
        /// </summary>
        internal virtual TextEdit TTYTDDTelephoneNumberTextEdit
        {
            get
            {
                return _TTYTDDTelephoneNumberTextEdit;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _TTYTDDTelephoneNumberTextEdit = value;
            }
        }

        internal virtual TextEdit ManagerNameTextEdit
        {
            get
            {
                return _ManagerNameTextEdit;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _ManagerNameTextEdit = value;
            }
        }

        /// <summary>
        /// Unlike the plain text editors, the birthday editor gets two form handlers.
        /// EditValueChanging fires before a new value is committed, and its ChangingEventArgs can
        /// cancel the change. TextChanged fires as the displayed text changes.
        /// </summary>
        internal virtual DateEdit BirthdayDateEdit
        {
            get
            {
                return _BirthdayDateEdit;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                // The handler delegates are rebuilt on every call. Removing these fresh instances
                // still unsubscribes the earlier ones, because delegate equality compares target
                // and method, not object identity.
                var withEventsField__BirthdayDateEdit_EditValueChanging = new DevExpress.XtraEditors.Controls.ChangingEventHandler(BirthdayDateEdit_EditValueChanging);
                var withEventsField__BirthdayDateEdit_TextChanged = new System.EventHandler(BirthdayDateEdit_TextChanged);
                // The current field is read into a local before it is overwritten, so the old
                // control can still be unsubscribed after the assignment below.
                DateEdit withEventsField__BirthdayDateEdit = _BirthdayDateEdit;
                // On the first assignment there is no previous control, so detaching is skipped.
                // Unsubscribing a handler that was never attached would do nothing anyway.
                if (withEventsField__BirthdayDateEdit != null)
                {
                    withEventsField__BirthdayDateEdit.EditValueChanging -= withEventsField__BirthdayDateEdit_EditValueChanging;
                    withEventsField__BirthdayDateEdit.TextChanged -= withEventsField__BirthdayDateEdit_TextChanged;
                }

                // The field is replaced before the new handlers are attached. If value is null,
                // the null check below skips attaching, and the form ends with no birthday editor
                // and no live subscriptions.
                _BirthdayDateEdit = value;
                if (_BirthdayDateEdit != null)
                {
                    // Attaching after detaching means reassigning the same control (old == new)
                    // removes and then re-adds each handler once. This avoids the double call a
                    // plain += would cause.
                    _BirthdayDateEdit.EditValueChanging += withEventsField__BirthdayDateEdit_EditValueChanging;
                    _BirthdayDateEdit.TextChanged += withEventsField__BirthdayDateEdit_TextChanged;
                }
            }
        }

        /// <summary>
        /// The file-as combo box gets four subscriptions: KeyUp, SelectedIndexChanged, TextChanged
        /// and Validated. Validated runs after validation has succeeded and cannot cancel the focus
        /// change.
        /// </summary>
        internal virtual ComboBoxEdit FileAsComboxEdit
        {
            get
            {
                return _FileAsComboxEdit;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                var withEventsField__FileAsComboxEdit_KeyUp = new System.Windows.Forms.KeyEventHandler(FileAsComboxEdit_KeyUp);
                var withEventsField__FileAsComboxEdit_SelectedIndexChanged = new System.EventHandler(FileAsComboxEdit_SelectedIndexChanged);
                // TextChanged is bound to the same method as SelectedIndexChanged. Picking an item
                // from the list and typing into the box both run
                // FileAsComboxEdit_SelectedIndexChanged. Selecting an item that also changes the
                // text can run it twice in a row.
                var withEventsField__FileAsComboxEdit_TextChanged = new System.EventHandler(FileAsComboxEdit_SelectedIndexChanged);
                var withEventsField__FileAsComboxEdit_Validated = new System.EventHandler(FileAsComboxEdit_Validated);
                ComboBoxEdit withEventsField__FileAsComboxEdit = _FileAsComboxEdit;
                if (withEventsField__FileAsComboxEdit != null)
                {
                    // All four handlers are detached from the outgoing combo box so it stops
                    // driving this form once replaced. Each removal matches the delegate built
                    // above by method and target.
                    withEventsField__FileAsComboxEdit.KeyUp -= withEventsField__FileAsComboxEdit_KeyUp;
                    withEventsField__FileAsComboxEdit.SelectedIndexChanged -= withEventsField__FileAsComboxEdit_SelectedIndexChanged;
                    withEventsField__FileAsComboxEdit.TextChanged -= withEventsField__FileAsComboxEdit_TextChanged;
                    withEventsField__FileAsComboxEdit.Validated -= withEventsField__FileAsComboxEdit_Validated;
                }

                _FileAsComboxEdit = value;
                if (_FileAsComboxEdit != null)
                {
                    // The order of attachment decides the order in which the handlers subscribed
                    // to one event run. It does not order the different events, which the control
                    // raises independently.
                    _FileAsComboxEdit.KeyUp += withEventsField__FileAsComboxEdit_KeyUp;
                    _FileAsComboxEdit.SelectedIndexChanged += withEventsField__FileAsComboxEdit_SelectedIndexChanged;
                    _FileAsComboxEdit.TextChanged += withEventsField__FileAsComboxEdit_TextChanged;
                    _FileAsComboxEdit.Validated += withEventsField__FileAsComboxEdit_Validated;
                }
            }
        }

        /// <summary>
        /// The binding source is stored without any event wiring. Replacing it here does not rebind
        /// editors that were already bound to the previous instance.
        /// </summary>
        internal virtual BindingSource ContactItemBindingSource
        {
            get
            {
                return _ContactItemBindingSource;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _ContactItemBindingSource = value;
            }
        }

        /// <summary>
        /// The second and third email editors are plain stored references. Only
        /// EmailAddressTextEdit below gets an Enter handler.
        /// </summary>
        internal virtual TextEdit EmailAddressTextEdit2
        {
            get
            {
                return _EmailAddressTextEdit2;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _EmailAddressTextEdit2 = value;
            }
        }

        internal virtual TextEdit EmailAddressTextEdit1
        {
            get
            {
                return _EmailAddressTextEdit1;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _EmailAddressTextEdit1 = value;
            }
        }

        /// <summary>
        /// Only this email editor runs EmailAddressTextEdit_Enter when it receives focus. The
        /// numbered email editors above do not.
        /// </summary>
        internal virtual TextEdit EmailAddressTextEdit
        {
            get
            {
                return _EmailAddressTextEdit;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                // A single Enter subscription follows the same detach, assign, attach sequence as
                // the other event-bearing editors.
                var withEventsField__EmailAddressTextEdit_Enter = new System.EventHandler(EmailAddressTextEdit_Enter);
                TextEdit withEventsField__EmailAddressTextEdit = _EmailAddressTextEdit;
                if (withEventsField__EmailAddressTextEdit != null)
                {
                    withEventsField__EmailAddressTextEdit.Enter -= withEventsField__EmailAddressTextEdit_Enter;
                }

                _EmailAddressTextEdit = value;
                if (_EmailAddressTextEdit != null)
                {
                    _EmailAddressTextEdit.Enter += withEventsField__EmailAddressTextEdit_Enter;
                }
            }
        }

        /// <summary>
        /// The web page editor reacts to three inputs: DoubleClick, Enter (focus arriving) and
        /// MouseUp. Each goes to its own form method.
        /// </summary>
        internal virtual TextEdit WebPageTextEdit
        {
            get
            {
                return _WebPageTextEdit;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                // The three delegates are built together so the detach block and the attach block
                // use matching method and target pairs.
                var withEventsField__WebPageTextEdit_DoubleClick = new System.EventHandler(WebPageTextEdit_DoubleClick);
                var withEventsField__WebPageTextEdit_Enter = new System.EventHandler(WebPageTextEdit_Enter);
                var withEventsField__WebPageTextEdit_MouseUp = new System.Windows.Forms.MouseEventHandler(WebPageTextEdit_MouseUp);
                TextEdit withEventsField__WebPageTextEdit = _WebPageTextEdit;
                // Detaching from the previous editor prevents a discarded control from still
                // opening or acting on web page input through this form.
                if (withEventsField__WebPageTextEdit != null)
                {
                    withEventsField__WebPageTextEdit.DoubleClick -= withEventsField__WebPageTextEdit_DoubleClick;
                    withEventsField__WebPageTextEdit.Enter -= withEventsField__WebPageTextEdit_Enter;
                    withEventsField__WebPageTextEdit.MouseUp -= withEventsField__WebPageTextEdit_MouseUp;
                }

                _WebPageTextEdit = value;
                if (_WebPageTextEdit != null)
                {
                    // Subscriptions are re-added only to a non-null editor, so assigning null
                    // disables all three behaviours.
                    _WebPageTextEdit.DoubleClick += withEventsField__WebPageTextEdit_DoubleClick;
                    _WebPageTextEdit.Enter += withEventsField__WebPageTextEdit_Enter;
                    _WebPageTextEdit.MouseUp += withEventsField__WebPageTextEdit_MouseUp;
                }
            }
        }

        /// <summary>
        /// The user-defined text editors are stored without handlers, like the other plain text
        /// fields.
        /// </summary>
        internal virtual TextEdit User4TextEdit
        {
            get
            {
                return _User4TextEdit;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _User4TextEdit = value;
            }
        }

        internal virtual TextEdit User3TextEdit
        {
            get
            {
                return _User3TextEdit;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _User3TextEdit = value;
            }
        }

        internal virtual TextEdit User2TextEdit
        {
            get
            {
                return _User2TextEdit;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _User2TextEdit = value;
            }
        }

        internal virtual TextEdit User1TextEdit
        {
            get
            {
                return _User1TextEdit;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _User1TextEdit = value;
            }
        }

        /// <summary>
        /// The Termin text editors (Fahrzeit, Km, Kostenh, KostenKm, Rabatt) are plain stored
        /// references with no event wiring in this part of the form.
        /// </summary>
        internal virtual TextEdit TerminFahrzeitTextEdit
        {
            get
            {
                return _TerminFahrzeitTextEdit;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _TerminFahrzeitTextEdit = value;
            }
        }

        internal virtual TextEdit TerminKmTextEdit
        {
            get
            {
                return _TerminKmTextEdit;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _TerminKmTextEdit = value;
            }
        }

        internal virtual TextEdit TerminKostenhTextEdit
        {
            get
            {
                return _TerminKostenhTextEdit;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _TerminKostenhTextEdit = value;
            }
        }

        internal virtual TextEdit TerminKostenKmTextEdit
        {
            get
            {
                return _TerminKostenKmTextEdit;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _TerminKostenKmTextEdit = value;
            }
        }

        internal virtual TextEdit TerminRabattTextEdit
        {
            get
            {
                return _TerminRabattTextEdit;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _TerminRabattTextEdit = value;
            }
        }

        /// <summary>
        /// Address field 8 gets only the shared validation handler and no MouseDown handler, like
        /// field 7. Fields 1 through 6 also get MouseDown.
        /// </summary>
        internal virtual GridLookUpEdit AdrField8GridLookUpEdit
        {
            get
            {
                return _AdrField8GridLookUpEdit;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                // AdrFieldGridLookUpEdit_Validated is a CancelEventHandler bound to Validating,
                // not Validated. It runs while the lookup is being validated, before focus moves
                // on, and setting Cancel on its CancelEventArgs keeps focus in the lookup.
                var withEventsField__AdrField8GridLookUpEdit_Validated = new System.ComponentModel.CancelEventHandler(AdrFieldGridLookUpEdit_Validated);
                GridLookUpEdit withEventsField__AdrField8GridLookUpEdit = _AdrField8GridLookUpEdit;
                if (withEventsField__AdrField8GridLookUpEdit != null)
                {
                    // Only the Validating subscription exists for this field, so it is the only
                    // one removed from the outgoing lookup.
                    withEventsField__AdrField8GridLookUpEdit.Validating -= withEventsField__AdrField8GridLookUpEdit_Validated;
                }

                _AdrField8GridLookUpEdit = value;
                if (_AdrField8GridLookUpEdit != null)
                {
                    // One handler method serves all eight address lookups. Changing its behaviour
                    // affects every field that subscribes to it.
                    _AdrField8GridLookUpEdit.Validating += withEventsField__AdrField8GridLookUpEdit_Validated;
                }
            }
        }

        /// <summary>
        /// Address field 7 follows the same Validating-only wiring as field 8.
        /// </summary>
        internal virtual GridLookUpEdit AdrField7GridLookUpEdit
        {
            get
            {
                return _AdrField7GridLookUpEdit;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                var withEventsField__AdrField7GridLookUpEdit_Validated = new System.ComponentModel.CancelEventHandler(AdrFieldGridLookUpEdit_Validated);
                GridLookUpEdit withEventsField__AdrField7GridLookUpEdit = _AdrField7GridLookUpEdit;
                if (withEventsField__AdrField7GridLookUpEdit != null)
                {
                    withEventsField__AdrField7GridLookUpEdit.Validating -= withEventsField__AdrField7GridLookUpEdit_Validated;
                }

                _AdrField7GridLookUpEdit = value;
                if (_AdrField7GridLookUpEdit != null)
                {
                    _AdrField7GridLookUpEdit.Validating += withEventsField__AdrField7GridLookUpEdit_Validated;
                }
            }
        }

        /// <summary>
        /// Address fields 1 through 6 share two handlers: AdrFieldGridLookUpEdit_MouseDown for
        /// clicks and AdrFieldGridLookUpEdit_Validated for validation. A click on any of them
        /// reaches the same method with that lookup as sender.
        /// </summary>
        internal virtual GridLookUpEdit AdrField6GridLookUpEdit
        {
            get
            {
                return _AdrField6GridLookUpEdit;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                // MouseDown is delegated through MouseEventHandler, so the shared handler receives
                // the button and position of the press.
                var withEventsField__AdrField6GridLookUpEdit_MouseDown = new System.Windows.Forms.MouseEventHandler(AdrFieldGridLookUpEdit_MouseDown);
                var withEventsField__AdrField6GridLookUpEdit_Validated = new System.ComponentModel.CancelEventHandler(AdrFieldGridLookUpEdit_Validated);
                GridLookUpEdit withEventsField__AdrField6GridLookUpEdit = _AdrField6GridLookUpEdit;
                if (withEventsField__AdrField6GridLookUpEdit != null)
                {
                    // Both subscriptions are removed from the previous lookup so it no longer
                    // reacts to clicks or validates on behalf of this form.
                    withEventsField__AdrField6GridLookUpEdit.MouseDown -= withEventsField__AdrField6GridLookUpEdit_MouseDown;
                    withEventsField__AdrField6GridLookUpEdit.Validating -= withEventsField__AdrField6GridLookUpEdit_Validated;
                }

                _AdrField6GridLookUpEdit = value;
                if (_AdrField6GridLookUpEdit != null)
                {
                    // The MouseDown and Validating handlers are attached as a pair; a non-null
                    // lookup assigned here always ends with both.
                    _AdrField6GridLookUpEdit.MouseDown += withEventsField__AdrField6GridLookUpEdit_MouseDown;
                    _AdrField6GridLookUpEdit.Validating += withEventsField__AdrField6GridLookUpEdit_Validated;
                }
            }
        }

        /// <summary>
        /// Same MouseDown and Validating pairing as field 6.
        /// </summary>
        internal virtual GridLookUpEdit AdrField5GridLookUpEdit
        {
            get
            {
                return _AdrField5GridLookUpEdit;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                var withEventsField__AdrField5GridLookUpEdit_MouseDown = new System.Windows.Forms.MouseEventHandler(AdrFieldGridLookUpEdit_MouseDown);
                var withEventsField__AdrField5GridLookUpEdit_Validated = new System.ComponentModel.CancelEventHandler(AdrFieldGridLookUpEdit_Validated);
                GridLookUpEdit withEventsField__AdrField5GridLookUpEdit = _AdrField5GridLookUpEdit;
                if (withEventsField__AdrField5GridLookUpEdit != null)
                {
                    withEventsField__AdrField5GridLookUpEdit.MouseDown -= withEventsField__AdrField5GridLookUpEdit_MouseDown;
                    withEventsField__AdrField5GridLookUpEdit.Validating -= withEventsField__AdrField5GridLookUpEdit_Validated;
                }

                _AdrField5GridLookUpEdit = value;
                if (_AdrField5GridLookUpEdit != null)
                {
                    _AdrField5GridLookUpEdit.MouseDown += withEventsField__AdrField5GridLookUpEdit_MouseDown;
                    _AdrField5GridLookUpEdit.Validating += withEventsField__AdrField5GridLookUpEdit_Validated;
                }
            }
        }

        /// <summary>
        /// Same MouseDown and Validating pairing as the other numbered lookups from 1 to 6.
        /// </summary>
        internal virtual GridLookUpEdit AdrField4GridLookUpEdit
        {
            get
            {
                return _AdrField4GridLookUpEdit;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                var withEventsField__AdrField4GridLookUpEdit_MouseDown = new System.Windows.Forms.MouseEventHandler(AdrFieldGridLookUpEdit_MouseDown);
                var withEventsField__AdrField4GridLookUpEdit_Validated = new System.ComponentModel.CancelEventHandler(AdrFieldGridLookUpEdit_Validated);
                GridLookUpEdit withEventsField__AdrField4GridLookUpEdit = _AdrField4GridLookUpEdit;
                if (withEventsField__AdrField4GridLookUpEdit != null)
                {
                    withEventsField__AdrField4GridLookUpEdit.MouseDown -= withEventsField__AdrField4GridLookUpEdit_MouseDown;
                    withEventsField__AdrField4GridLookUpEdit.Validating -= withEventsField__AdrField4GridLookUpEdit_Validated;
                }

                _AdrField4GridLookUpEdit = value;
                if (_AdrField4GridLookUpEdit != null)
                {
                    _AdrField4GridLookUpEdit.MouseDown += withEventsField__AdrField4GridLookUpEdit_MouseDown;
                    _AdrField4GridLookUpEdit.Validating += withEventsField__AdrField4GridLookUpEdit_Validated;
                }
            }
        }

        /// <summary>
        /// Same MouseDown and Validating pairing; the shared handlers tell this lookup apart only
        /// by sender.
        /// </summary>
        internal virtual GridLookUpEdit AdrField3GridLookUpEdit
        {
            get
            {
                return _AdrField3GridLookUpEdit;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                var withEventsField__AdrField3GridLookUpEdit_MouseDown = new System.Windows.Forms.MouseEventHandler(AdrFieldGridLookUpEdit_MouseDown);
                var withEventsField__AdrField3GridLookUpEdit_Validated = new System.ComponentModel.CancelEventHandler(AdrFieldGridLookUpEdit_Validated);
                GridLookUpEdit withEventsField__AdrField3GridLookUpEdit = _AdrField3GridLookUpEdit;
                if (withEventsField__AdrField3GridLookUpEdit != null)
                {
                    withEventsField__AdrField3GridLookUpEdit.MouseDown -= withEventsField__AdrField3GridLookUpEdit_MouseDown;
                    withEventsField__AdrField3GridLookUpEdit.Validating -= withEventsField__AdrField3GridLookUpEdit_Validated;
                }

                _AdrField3GridLookUpEdit = value;
                if (_AdrField3GridLookUpEdit != null)
                {
                    _AdrField3GridLookUpEdit.MouseDown += withEventsField__AdrField3GridLookUpEdit_MouseDown;
                    _AdrField3GridLookUpEdit.Validating += withEventsField__AdrField3GridLookUpEdit_Validated;
                }
            }
        }

        /// <summary>
        /// Same MouseDown and Validating pairing as fields 1 and 3 to 6.
        /// </summary>
        internal virtual GridLookUpEdit AdrField2GridLookUpEdit
        {
            get
            {
                return _AdrField2GridLookUpEdit;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                var withEventsField__AdrField2GridLookUpEdit_MouseDown = new System.Windows.Forms.MouseEventHandler(AdrFieldGridLookUpEdit_MouseDown);
                var withEventsField__AdrField2GridLookUpEdit_Validated = new System.ComponentModel.CancelEventHandler(AdrFieldGridLookUpEdit_Validated);
                GridLookUpEdit withEventsField__AdrField2GridLookUpEdit = _AdrField2GridLookUpEdit;
                if (withEventsField__AdrField2GridLookUpEdit != null)
                {
                    withEventsField__AdrField2GridLookUpEdit.MouseDown -= withEventsField__AdrField2GridLookUpEdit_MouseDown;
                    withEventsField__AdrField2GridLookUpEdit.Validating -= withEventsField__AdrField2GridLookUpEdit_Validated;
                }

                _AdrField2GridLookUpEdit = value;
                if (_AdrField2GridLookUpEdit != null)
                {
                    _AdrField2GridLookUpEdit.MouseDown += withEventsField__AdrField2GridLookUpEdit_MouseDown;
                    _AdrField2GridLookUpEdit.Validating += withEventsField__AdrField2GridLookUpEdit_Validated;
                }
            }
        }

        /// <summary>
        /// Field 1 uses the same shared pair of handlers as fields 2 to 6.
        /// </summary>
        internal virtual GridLookUpEdit AdrField1GridLookUpEdit
        {
            get
            {
                return _AdrField1GridLookUpEdit;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                var withEventsField__AdrField1GridLookUpEdit_MouseDown = new System.Windows.Forms.MouseEventHandler(AdrFieldGridLookUpEdit_MouseDown);
                var withEventsField__AdrField1GridLookUpEdit_Validated = new System.ComponentModel.CancelEventHandler(AdrFieldGridLookUpEdit_Validated);
                GridLookUpEdit withEventsField__AdrField1GridLookUpEdit = _AdrField1GridLookUpEdit;
                if (withEventsField__AdrField1GridLookUpEdit != null)
                {
                    withEventsField__AdrField1GridLookUpEdit.MouseDown -= withEventsField__AdrField1GridLookUpEdit_MouseDown;
                    withEventsField__AdrField1GridLookUpEdit.Validating -= withEventsField__AdrField1GridLookUpEdit_Validated;
                }

                _AdrField1GridLookUpEdit = value;
                if (_AdrField1GridLookUpEdit != null)
                {
                    _AdrField1GridLookUpEdit.MouseDown += withEventsField__AdrField1GridLookUpEdit_MouseDown;
                    _AdrField1GridLookUpEdit.Validating += withEventsField__AdrField1GridLookUpEdit_Validated;
                }
            }
        }

        /// <summary>
        /// The grid view for address field 1's dropdown is kept as a plain reference with no events
        /// wired here. Replacing it does not reattach it to the lookup.
        /// </summary>
        internal virtual GridView AdrField1GridLookUpEditView
        {
            get
            {
                return _AdrField1GridLookUpEditView;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _AdrField1GridLookUpEditView = value;
            }
        }

        /// <summary>
        /// The Zustaendig lookup is a GridLookUpEdit like the address fields, but its setter
        /// attaches neither the shared MouseDown nor the shared Validating handler.
        /// </summary>
        internal virtual GridLookUpEdit AdrZustaendigGridLookUpEdit
        {
            get
            {
                return _AdrZustaendigGridLookUpEdit;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _AdrZustaendigGridLookUpEdit = value;
            }
        }

        /// <summary>
        /// The six index lookups are stored without event wiring. Whatever they do on selection or
        /// validation is not attached through these setters.
        /// </summary>
        internal virtual GridLookUpEdit Index1GridLookUpEdit
        {
            get
            {
                return _Index1GridLookUpEdit;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Index1GridLookUpEdit = value;
            }
        }

        internal virtual GridLookUpEdit Index2GridLookUpEdit
        {
            get
            {
                return _Index2GridLookUpEdit;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Index2GridLookUpEdit = value;
            }
        }

        internal virtual GridLookUpEdit Index3GridLookUpEdit
        {
            get
            {
                return _Index3GridLookUpEdit;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Index3GridLookUpEdit = value;
            }
        }

        internal virtual GridLookUpEdit Index4GridLookUpEdit
        {
            get
            {
                return _Index4GridLookUpEdit;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Index4GridLookUpEdit = value;
            }
        }

        internal virtual GridLookUpEdit Index5GridLookUpEdit
        {
            get
            {
                return _Index5GridLookUpEdit;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Index5GridLookUpEdit = value;
            }
        }

        internal virtual GridLookUpEdit Index6GridLookUpEdit
        {
            get
            {
                return _Index6GridLookUpEdit;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Index6GridLookUpEdit = value;
            }
        }

        /// <summary>
        /// The popup menu reference is stored only. This setter does not associate it with any
        /// control or show it.
        /// </summary>
        internal virtual PopupMenu PopupMenuSelectedAddress
        {
            get
            {
                return _PopupMenuSelectedAddress;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _PopupMenuSelectedAddress = value;
            }
        }

        /// <summary>
        /// Save and Close runs BarButtonItemSaveAndClose_ItemClick when its ItemClick event fires.
        /// The handler moves with the button if the item is replaced.
        /// </summary>
        internal virtual BarButtonItem BarButtonItemSaveAndClose
        {
            get
            {
                return _BarButtonItemSaveAndClose;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                // A single ItemClick delegate serves both detaching from the old button and
                // attaching to the new one, matched by method and target.
                var withEventsField__BarButtonItemSaveAndClose_ItemClick = new DevExpress.XtraBars.ItemClickEventHandler(BarButtonItemSaveAndClose_ItemClick);
                BarButtonItem withEventsField__BarButtonItemSaveAndClose = _BarButtonItemSaveAndClose;
                if (withEventsField__BarButtonItemSaveAndClose != null)
                {
                    withEventsField__BarButtonItemSaveAndClose.ItemClick -= withEventsField__BarButtonItemSaveAndClose_ItemClick;
                }

                _BarButtonItemSaveAndClose = value;
                // If the button is set to null, the click handler stays detached and no save path
                // runs through this item.
                if (_BarButtonItemSaveAndClose != null)
                {
                    _BarButtonItemSaveAndClose.ItemClick += withEventsField__BarButtonItemSaveAndClose_ItemClick;
                }
            }
        }

        /// <summary>
        /// The delete button is wired to BarButtonItemDelete_ItemClick with the same
        /// detach-then-attach sequence, so reassigning it never leaves two delete handlers
        /// subscribed.
        /// </summary>
        internal virtual BarButtonItem BarButtonItemDelete
        {
            get
            {
                return _BarButtonItemDelete;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                var withEventsField__BarButtonItemDelete_ItemClick = new DevExpress.XtraBars.ItemClickEventHandler(BarButtonItemDelete_ItemClick);
                BarButtonItem withEventsField__BarButtonItemDelete = _BarButtonItemDelete;
                if (withEventsField__BarButtonItemDelete != null)
                {
                    withEventsField__BarButtonItemDelete.ItemClick -= withEventsField__BarButtonItemDelete_ItemClick;
                }

                _BarButtonItemDelete = value;
                if (_BarButtonItemDelete != null)
                {
                    _BarButtonItemDelete.ItemClick += withEventsField__BarButtonItemDelete_ItemClick;
                }
            }
        }

        /// <summary>
        /// The "new AP" button's setter wires no ItemClick. Any click behaviour for it has to be
        /// attached elsewhere.
        /// </summary>
        internal virtual BarButtonItem BarButtonItemNewAP
        {
            get
            {
                return _BarButtonItemNewAP;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _BarButtonItemNewAP = value;
            }
        }

        /// <summary>
        /// Stored without an ItemClick handler, like the other "new" buttons.
        /// </summary>
        internal virtual BarButtonItem BarButtonItemNewActivity
        {
            get
            {
                return _BarButtonItemNewActivity;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _BarButtonItemNewActivity = value;
            }
        }

        internal virtual BarButtonItem BarButtonItemNewCall
        {
            get
            {
                return _BarButtonItemNewCall;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _BarButtonItemNewCall = value;
            }
        }

        /// <summary>
        /// The website button is stored without a handler. The web page editor's own events above
        /// are wired independently of it.
        /// </summary>
        internal virtual BarButtonItem BarButtonItemWebsite
        {
            get
            {
                return _BarButtonItemWebsite;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _BarButtonItemWebsite = value;
            }
        }

        /// <summary>
        /// The landscape button is stored only; no click handler is attached in this setter.
        /// </summary>
        internal virtual BarButtonItem BarButtonItemLandscape
        {
            get
            {
                return _BarButtonItemLandscape;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _BarButtonItemLandscape = value;
            }
        }

        /// <summary>
        /// The ribbon page group reference is stored as is. Assigning it neither adds it to a
        /// ribbon page nor changes its items.
        /// </summary>
        internal virtual RibbonPageGroup RibbonPageGroupCommunicate
        {
            get
            {
                return _RibbonPageGroupCommunicate;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _RibbonPageGroupCommunicate = value;
            }
        }
    }
}
