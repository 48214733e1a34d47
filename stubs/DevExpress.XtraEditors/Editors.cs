// Stand-in for DevExpress.XtraEditors (DevExpress's WinForms editors): each editor is a Windows Forms
// control that holds the matching Windows Forms input control (text box, combo box, check box, picture
// box), carries EditValue, raises EditValueChanging/EditValueChanged and passes the inner control's
// keys, mouse and focus on as its own; its Properties hold the settings and events of a repository item.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Globalization;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraEditors
{
    /// <summary>DevExpress's user control: a Windows Forms user control.</summary>
    public class XtraUserControl : UserControl { }

    /// <summary>The base of all editors: a control around one Windows Forms input control.</summary>
    [DefaultBindingProperty("EditValue")]
    public partial class BaseEdit : Control
    {
        object editValue;
        protected internal bool Updating;
        protected internal Control Inner { get; private set; }
        RepositoryItem properties;

        public BaseEdit()
        {
            Size = new Size(100, 20);
            Inner = CreateInner();
            if (Inner != null)
            {
                Inner.Dock = DockStyle.Fill;
                Controls.Add(Inner);
                Inner.KeyDown += (s, e) => OnKeyDown(e);
                Inner.KeyUp += (s, e) => OnKeyUp(e);
                Inner.KeyPress += (s, e) => OnKeyPress(e);
                Inner.MouseDown += (s, e) => OnMouseDown(e);
                Inner.MouseUp += (s, e) => OnMouseUp(e);
                Inner.DoubleClick += (s, e) => OnDoubleClick(e);
                Inner.Click += (s, e) => OnClick(e);
                Inner.GotFocus += (s, e) => OnGotFocus(e);
            }
        }

        protected virtual Control CreateInner() => null;
        protected virtual RepositoryItem CreateRepositoryItem() => new RepositoryItem();

        public RepositoryItem Properties
        {
            get { if (properties == null) { properties = CreateRepositoryItem(); properties.OwnerEdit = this; } return properties; }
        }

        /// <summary>An in-place editor takes the repository item it stands for as its Properties.</summary>
        internal void UseProperties(RepositoryItem item)
        {
            if (item == null || !CreateRepositoryItem().GetType().IsInstanceOfType(item)) return;
            properties = item;
            OnPropertiesChanged();
            ShowValue();
        }

        protected virtual void OnPropertiesChanged() { }

        public virtual string EditorTypeName => GetType().Name;

        /// <summary>The value the editor holds; setting it shows it and raises EditValueChanging and EditValueChanged.</summary>
        [Bindable(true)]
        public virtual object EditValue
        {
            get => editValue;
            set
            {
                if (value is DBNull) value = null; // a bound null value arrives as DBNull: the editor holds null
                if (!Updating) OldEditValue = value; // a value set by code (or a binding) is no change of the user's
                if (Equals(editValue, value)) return;
                var e = new ChangingEventArgs(editValue, value);
                OnEditValueChanging(e);
                if (e.Cancel) { ShowValue(); return; }
                editValue = e.NewValue;
                ShowValue();
                OnEditValueChanged();
            }
        }

        /// <summary>The value before the user's change, until that change is validated (Validated sees it once).</summary>
        public object OldEditValue { get; private set; }

        protected override void OnValidated(EventArgs e)
        {
            base.OnValidated(e);
            OldEditValue = editValue;
        }
        public bool IsModified { get; set; }
        public bool ReadOnly { get => Properties.ReadOnly; set => Properties.ReadOnly = value; }
        public BorderStyles BorderStyle { get; set; }
        public AppearanceObject Appearance => Properties.Appearance;
        public ToolTipController ToolTipController { get; set; }
        public string ToolTip { get; set; }
        /// <summary>
        /// Kept only: Enter does nothing with it here, while DevExpress's editors move focus to the
        /// next control on Enter when it is true.
        /// </summary>
        public bool EnterMoveNextControl { get; set; }
        public object StyleController { get; set; }
        public object MenuManager { get; set; }
        public bool AutoSizeInLayoutControl { get; set; }
        public bool EditorContainsFocus => ContainsFocus;
        public SuperToolTip SuperTip { get; set; }
        /// <summary>
        /// Kept only: nothing is shown for it here, unlike DevExpress, where a non-empty ErrorText
        /// shows an error icon beside the editor.
        /// </summary>
        public string ErrorText { get; set; }
        public bool IsEditorActive => ContainsFocus;

        /// <summary>Shows EditValue in the inner control.</summary>
        protected virtual void ShowValue()
        {
            if (Inner == null) return;
            Updating = true;
            try { Inner.Text = Properties.FormatEditValue(editValue); } finally { Updating = false; }
        }

        /// <summary>The user changed the inner control: its value becomes EditValue.</summary>
        protected void TakeValue(object value)
        {
            if (Updating) return;
            OldEditValue = editValue;
            IsModified = true;
            Updating = true;
            try { EditValue = value; } finally { Updating = false; }
        }

        public event ChangingEventHandler EditValueChanging;
        public event EventHandler EditValueChanged;

        protected virtual void OnEditValueChanging(ChangingEventArgs e)
        {
            EditValueChanging?.Invoke(this, e);
            Properties.RaiseEditValueChanging(this, e);
        }

        protected virtual void OnEditValueChanged()
        {
            if (Properties.EventsLocked) return;
            EditValueChanged?.Invoke(this, EventArgs.Empty);
            Properties.RaiseEditValueChanged(this);
        }

        public override string Text
        {
            get => Inner != null ? Inner.Text : base.Text;
            set { if (Inner != null) EditValue = value; else base.Text = value; }
        }

        protected override void OnEnabledChanged(EventArgs e) { base.OnEnabledChanged(e); }
        public virtual void Reset() => EditValue = null;
        public void SelectAll() => (Inner as TextBoxBase)?.SelectAll();
        /// <summary>
        /// The Validating handlers' Cancel is dropped, so Validated always runs and the result is
        /// always true; DevExpress's DoValidate returns false when validation fails.
        /// </summary>
        public bool DoValidate() { OnValidating(new CancelEventArgs()); OnValidated(EventArgs.Empty); return true; }
        public void ShowToolTip() { }
        /// <summary>
        /// Does nothing in this stub, not even on a popup editor with an open drop-down; DevExpress
        /// closes the editor's drop-down when one is open.
        /// </summary>
        public void ClosePopupIfOpened() { }
        public object GetEditValue() => EditValue;
    }

    /// <summary>A one-line text editor.</summary>
    public class TextEdit : BaseEdit
    {
        Point? entrySelection;

        public TextEdit()
        {
            Inner.TextChanged += (s, e) => { if (!Updating) OnInnerTextChanged(); OnTextChanged(e); };
            // Entered by a click, the editor keeps the selection that the code set on entry (the text box puts the
            // caret where the click was).
            Inner.MouseUp += (s, e) => { if (entrySelection is Point p) Select(p.X, p.Y); entrySelection = null; };
        }

        protected override void OnEnter(EventArgs e)
        {
            base.OnEnter(e);
            entrySelection = MouseButtons != MouseButtons.None && SelectionLength > 0 ? new Point(SelectionStart, SelectionLength) : (Point?)null;
        }

        protected override Control CreateInner() => new TextBox();
        protected override RepositoryItem CreateRepositoryItem() => new RepositoryItemTextEdit();
        /// <summary>Typed text becomes EditValue.</summary>
        protected virtual void OnInnerTextChanged() => TakeValue(Properties.ParseEditValue(Inner.Text));
        public new RepositoryItemTextEdit Properties => (RepositoryItemTextEdit)base.Properties;
        public TextBox MaskBox => Inner as TextBox;
        public int SelectionStart { get => (Inner as TextBoxBase)?.SelectionStart ?? 0; set { if (Inner is TextBoxBase t) t.SelectionStart = value; } }
        public int SelectionLength { get => (Inner as TextBoxBase)?.SelectionLength ?? 0; set { if (Inner is TextBoxBase t) t.SelectionLength = value; } }
        public string SelectedText { get => (Inner as TextBoxBase)?.SelectedText ?? ""; set { if (Inner is TextBoxBase t) t.SelectedText = value; } }
        public void DeselectAll() => (Inner as TextBoxBase)?.DeselectAll();
        public void Select(int start, int length) => (Inner as TextBoxBase)?.Select(start, length);
    }

    public class MemoEdit : TextEdit
    {
        public MemoEdit()
        {
            Size = new Size(100, 96);
            // Mono gives a multiline text box the height of its native window when that is made: it fills the editor again.
            Inner.SizeChanged += (s, e) => { if (Inner.Height != ClientSize.Height) PerformLayout(); };
        }
        protected override Control CreateInner() => new TextBox { Multiline = true, ScrollBars = ScrollBars.Vertical, AcceptsReturn = true };
        protected override RepositoryItem CreateRepositoryItem() => new RepositoryItemMemoEdit();
        public new RepositoryItemMemoEdit Properties => (RepositoryItemMemoEdit)base.Properties;
        public void ScrollToCaret() => ((TextBox)Inner).ScrollToCaret();
        public string[] Lines { get => ((TextBox)Inner).Lines; set => EditValue = string.Join(Environment.NewLine, value); }
    }

    /// <summary>A text editor with buttons on its right; a click raises ButtonClick.</summary>
    public class ButtonEdit : TextEdit
    {
        readonly FlowLayoutPanel buttonPanel = new FlowLayoutPanel { Dock = DockStyle.Right, AutoSize = true, WrapContents = false, Margin = Padding.Empty };

        public ButtonEdit()
        {
            Controls.Add(buttonPanel);
            OnPropertiesChanged();
        }

        protected override RepositoryItem CreateRepositoryItem() => new RepositoryItemButtonEdit();
        public new RepositoryItemButtonEdit Properties => (RepositoryItemButtonEdit)base.Properties;

        protected override void OnPropertiesChanged()
        {
            base.OnPropertiesChanged();
            Properties.Buttons.Changed += (s, e) => ShowButtons();
            ShowButtons();
        }

        void ShowButtons()
        {
            buttonPanel.Controls.Clear();
            // A combo box has its own drop-down button: a combo editor's Combo button is that one.
            foreach (var b in Properties.Buttons.Where(b => b.Visible && !(b.Kind == ButtonPredefines.Combo && Inner is ComboBox)))
            {
                var button = new Button { Text = b.Caption == "" ? ButtonText(b.Kind) : b.Caption, Width = 22, Height = 18, Margin = Padding.Empty, Tag = b, Enabled = b.Enabled, FlatStyle = FlatStyle.System };
                button.Click += (s, e) => PerformClick(b);
                buttonPanel.Controls.Add(button);
            }
        }

        static string ButtonText(ButtonPredefines kind) =>
            kind == ButtonPredefines.Clear || kind == ButtonPredefines.Delete ? "x" : kind == ButtonPredefines.Combo || kind == ButtonPredefines.DropDown || kind == ButtonPredefines.Down ? "v" : "...";

        /// <summary>Presses a button: raises ButtonPressed, then ButtonClick on the editor and its properties.</summary>
        public virtual void PerformClick(EditorButton button)
        {
            var e = new ButtonPressedEventArgs(button);
            ButtonPressed?.Invoke(this, e);
            OnButtonClick(e);
        }

        protected virtual void OnButtonClick(ButtonPressedEventArgs e)
        {
            ButtonClick?.Invoke(this, e);
            Properties.RaiseButtonClick(this, e);
        }

        public event ButtonPressedEventHandler ButtonClick;
        public event ButtonPressedEventHandler ButtonPressed;
    }

    /// <summary>An editor with a drop-down: ShowPopup asks QueryPopUp, then opens; ClosePopup asks QueryCloseUp.</summary>
    public class PopupBaseEdit : ButtonEdit
    {
        public bool IsPopupOpen { get; protected set; }
        protected override RepositoryItem CreateRepositoryItem() => new RepositoryItemPopupBase();
        public new RepositoryItemPopupBase Properties => (RepositoryItemPopupBase)base.Properties;

        public virtual void ShowPopup()
        {
            var e = new CancelEventArgs();
            QueryPopUp?.Invoke(this, e);
            Properties.RaiseQueryPopUp(this, e);
            if (e.Cancel) return;
            IsPopupOpen = true;
            OpenPopup();
            Popup?.Invoke(this, EventArgs.Empty);
            Properties.RaisePopup(this);
        }

        protected virtual void OpenPopup() { }

        public virtual void ClosePopup()
        {
            if (!IsPopupOpen) return;
            var e = new CancelEventArgs();
            QueryCloseUp?.Invoke(this, e);
            if (e.Cancel) return;
            IsPopupOpen = false;
            CloseUp?.Invoke(this, new CloseUpEventArgs(EditValue));
            var closed = new ClosedEventArgs(PopupCloseMode.Normal);
            Closed?.Invoke(this, closed);
            Properties.RaiseClosed(this, closed);
        }

        /// <summary>
        /// Closes exactly as ClosePopup does, with the Normal close mode; DevExpress's CancelPopup
        /// closes with the Cancel mode and discards what was chosen in the drop-down.
        /// </summary>
        public void CancelPopup() => ClosePopup();

        protected override void OnButtonClick(ButtonPressedEventArgs e)
        {
            base.OnButtonClick(e);
            if (e.Button.Kind == ButtonPredefines.Combo || e.Button.Kind == ButtonPredefines.DropDown) ShowPopup();
        }

        public event CancelEventHandler QueryPopUp;
        public event CancelEventHandler QueryCloseUp;
        public event EventHandler Popup;
        public event CloseUpEventHandler CloseUp;
        public event ClosedEventHandler Closed;
    }

    /// <summary>A text editor with a list of items: a Windows Forms combo box.</summary>
    public class ComboBoxEdit : PopupBaseEdit
    {
        public ComboBoxEdit()
        {
            var combo = (ComboBox)Inner;
            combo.DropDown += (s, e) => { FillItems(); ShowPopup(); };
            combo.DropDownClosed += (s, e) => ClosePopup();
            combo.SelectedIndexChanged += (s, e) =>
            {
                if (Updating) return;
                if (combo.SelectedIndex >= 0) TakeValue(ItemValue(combo.SelectedItem));
                OnSelectedIndexChanged(EventArgs.Empty);
            };
            Properties.Buttons.Clear();
        }

        protected override Control CreateInner() => new ComboBox { DropDownStyle = ComboBoxStyle.DropDown };
        protected override RepositoryItem CreateRepositoryItem() => new RepositoryItemComboBox();
        public new RepositoryItemComboBox Properties => (RepositoryItemComboBox)base.Properties;

        protected virtual object ItemValue(object item) => item;

        protected override void OnPropertiesChanged()
        {
            base.OnPropertiesChanged();
            if (Inner != null) Properties.Items.Changed += (s, e) => FillItems();
        }

        /// <summary>The text of an item stands for the item's value; other text is typed text.</summary>
        protected override void OnInnerTextChanged()
        {
            var combo = (ComboBox)Inner;
            for (int i = 0; i < Properties.Items.Count; i++)
                if (combo.GetItemText(Properties.Items[i]) == combo.Text) { TakeValue(ItemValue(Properties.Items[i])); return; }
            base.OnInnerTextChanged();
        }

        void FillItems()
        {
            var combo = (ComboBox)Inner;
            Updating = true;
            try
            {
                combo.DropDownStyle = Properties.TextEditStyle == TextEditStyles.Standard ? ComboBoxStyle.DropDown : ComboBoxStyle.DropDownList;
                combo.Items.Clear();
                foreach (var i in Properties.Items) combo.Items.Add(i ?? ""); // an item may be null (an empty folder path); the list box takes no null
                combo.SelectedIndex = IndexOfValue(EditValue);
                if (combo.SelectedIndex < 0 && combo.DropDownStyle == ComboBoxStyle.DropDown) combo.Text = Properties.FormatEditValue(EditValue);
            }
            finally { Updating = false; }
        }

        protected virtual int IndexOfValue(object value) => Properties.Items.IndexOf(value);

        protected override void ShowValue()
        {
            FillItems();
        }

        public int SelectedIndex
        {
            get => IndexOfValue(EditValue);
            set => EditValue = value >= 0 && value < Properties.Items.Count ? ItemValue(Properties.Items[value]) : null;
        }

        public object SelectedItem
        {
            get { var i = SelectedIndex; return i >= 0 ? Properties.Items[i] : null; }
            set => EditValue = value == null ? null : ItemValue(value);
        }

        protected virtual void OnSelectedIndexChanged(EventArgs e)
        {
            SelectedIndexChanged?.Invoke(this, e);
            SelectedValueChanged?.Invoke(this, e);
            Properties.RaiseSelectedIndexChanged(this);
        }

        public event EventHandler SelectedIndexChanged;
        public event EventHandler SelectedValueChanged;
    }

    /// <summary>A combo box whose items carry a value, a description and an image index.</summary>
    public class ImageComboBoxEdit : ComboBoxEdit
    {
        protected override RepositoryItem CreateRepositoryItem() => new RepositoryItemImageComboBox();
        public new RepositoryItemImageComboBox Properties => (RepositoryItemImageComboBox)base.Properties;
        protected override object ItemValue(object item) => item is ImageComboBoxItem i ? i.Value : item;
        protected override int IndexOfValue(object value)
        {
            for (int i = 0; i < Properties.Items.Count; i++)
                if (Equals(ItemValue(Properties.Items[i]), value)) return i;
            return -1;
        }
    }

    public class MRUEdit : ComboBoxEdit
    {
        protected override RepositoryItem CreateRepositoryItem() => new RepositoryItemMRUEdit();
        public new RepositoryItemMRUEdit Properties => (RepositoryItemMRUEdit)base.Properties;
    }

    /// <summary>A list of items with check boxes; EditValue is the checked values joined by the separator.</summary>
    public class CheckedComboBoxEdit : PopupBaseEdit
    {
        protected override RepositoryItem CreateRepositoryItem() => new RepositoryItemCheckedComboBoxEdit();
        public new RepositoryItemCheckedComboBoxEdit Properties => (RepositoryItemCheckedComboBoxEdit)base.Properties;

        protected override void OpenPopup()
        {
            var list = new CheckedListBox { CheckOnClick = true, Height = 150, Width = Math.Max(Width, 150) };
            foreach (var i in Properties.Items) list.Items.Add(i, i.CheckState == CheckState.Checked);
            var host = new ToolStripDropDown();
            host.Items.Add(new ToolStripControlHost(list));
            host.Closed += (s, e) =>
            {
                for (int i = 0; i < list.Items.Count; i++) ((CheckedListBoxItem)list.Items[i]).CheckState = list.GetItemCheckState(i);
                TakeValue(Properties.GetCheckedItems());
                ClosePopup();
            };
            host.Show(this, new Point(0, Height));
        }

        public void SetEditValue(object value) => EditValue = value;
        public void CheckAll() { foreach (var i in Properties.Items) i.CheckState = CheckState.Checked; TakeValue(Properties.GetCheckedItems()); }
        public void RefreshEditValue() => TakeValue(Properties.GetCheckedItems());
    }

    /// <summary>A date editor: the text is read as a date; EditValue is a DateTime or null.</summary>
    public class DateEdit : PopupBaseEdit
    {
        protected override RepositoryItem CreateRepositoryItem() => new RepositoryItemDateEdit();
        public new RepositoryItemDateEdit Properties => (RepositoryItemDateEdit)base.Properties;

        public DateTime DateTime
        {
            get => EditValue is DateTime d ? d : DateTime.MinValue;
            set => EditValue = value;
        }

        protected override void OpenPopup()
        {
            var calendar = new MonthCalendar { MaxSelectionCount = 1 };
            if (EditValue is DateTime d && d > calendar.MinDate && d < calendar.MaxDate) calendar.SetDate(d);
            var host = new ToolStripDropDown();
            host.Items.Add(new ToolStripControlHost(calendar));
            calendar.DateSelected += (s, e) => { TakeValue(EditValue is DateTime old ? e.Start.Date + old.TimeOfDay : e.Start.Date); host.Close(); };
            host.Closed += (s, e) => ClosePopup();
            host.Show(this, new Point(0, Height));
        }
    }

    /// <summary>A time editor: EditValue is a DateTime whose time is typed.</summary>
    public class TimeEdit : ButtonEdit
    {
        protected override RepositoryItem CreateRepositoryItem() => new RepositoryItemTimeEdit();
        public new RepositoryItemTimeEdit Properties => (RepositoryItemTimeEdit)base.Properties;
        public DateTime Time { get => EditValue is DateTime d ? d : DateTime.MinValue; set => EditValue = value; }
    }

    /// <summary>A time span editor: EditValue is a TimeSpan.</summary>
    public class TimeSpanEdit : TextEdit
    {
        protected override RepositoryItem CreateRepositoryItem() => new RepositoryItemTimeSpanEdit();
        public new RepositoryItemTimeSpanEdit Properties => (RepositoryItemTimeSpanEdit)base.Properties;
        public TimeSpan TimeSpan { get => EditValue is TimeSpan t ? t : TimeSpan.Zero; set => EditValue = value; }
    }

    /// <summary>
    /// Only a text box here: there are no spin buttons, and neither the up and down arrow keys nor
    /// the mouse wheel step the value, as they do in DevExpress's SpinEdit.
    /// </summary>
    public class SpinEdit : TextEdit
    {
        protected override RepositoryItem CreateRepositoryItem() => new RepositoryItemSpinEdit();
        public new RepositoryItemSpinEdit Properties => (RepositoryItemSpinEdit)base.Properties;
        public decimal Value { get => Convert.ToDecimal(EditValue ?? 0m); set => EditValue = value; }

        /// <summary>Leaving the editor, or Enter, puts the number within the limits and shows it as kept.</summary>
        public SpinEdit()
        {
            Inner.LostFocus += (s, e) => Validate();
            Inner.KeyDown += (s, e) => { if (e.KeyCode == Keys.Enter) Validate(); };
        }

        void Validate()
        {
            EditValue = Properties.Validate(EditValue);
            ShowValue();
        }
    }

    /// <summary>An editor whose drop-down shows a PopupContainerControl.</summary>
    public class PopupContainerEdit : PopupBaseEdit
    {
        ToolStripDropDown host;
        protected override RepositoryItem CreateRepositoryItem() => new RepositoryItemPopupContainerEdit();
        public new RepositoryItemPopupContainerEdit Properties => (RepositoryItemPopupContainerEdit)base.Properties;

        protected override void OpenPopup()
        {
            var control = Properties.PopupControl;
            if (control == null) return;
            control.OwnerEdit = this;
            host = new ToolStripDropDown();
            host.Items.Add(new ToolStripControlHost(control) { AutoSize = false, Size = control.Size });
            host.Closed += (s, e) => ClosePopup();
            host.Show(this, new Point(0, Height));
        }

        public override void ClosePopup() { base.ClosePopup(); if (!IsPopupOpen && host != null) { var h = host; host = null; h.Close(); } }
    }

    /// <summary>The control that a PopupContainerEdit shows in its drop-down.</summary>
    public class PopupContainerControl : PanelControl
    {
        public PopupContainerEdit OwnerEdit { get; set; }
    }

    /// <summary>A check box editor: EditValue is its checked state.</summary>
    public class CheckEdit : BaseEdit
    {
        public CheckEdit()
        {
            var box = (CheckBox)Inner;
            box.CheckStateChanged += (s, e) =>
            {
                if (Updating) return;
                TakeValue(box.CheckState == CheckState.Indeterminate ? null : (object)box.Checked);
                CheckedChanged?.Invoke(this, EventArgs.Empty);
                CheckStateChanged?.Invoke(this, EventArgs.Empty);
                Properties.RaiseCheckedChanged(this);
            };
            base.EditValue = false;
        }

        protected override Control CreateInner() => new CheckBox();
        protected override RepositoryItem CreateRepositoryItem() => new RepositoryItemCheckEdit();
        public new RepositoryItemCheckEdit Properties => (RepositoryItemCheckEdit)base.Properties;

        public bool Checked
        {
            get => EditValue is bool b ? b : Equals(EditValue, Properties.ValueChecked);
            set { if (Checked == value) return; EditValue = value; CheckedChanged?.Invoke(this, EventArgs.Empty); }
        }

        public CheckState CheckState
        {
            get => EditValue == null ? CheckState.Indeterminate : Checked ? CheckState.Checked : CheckState.Unchecked;
            set => EditValue = value == CheckState.Indeterminate ? null : (object)(value == CheckState.Checked);
        }

        protected override void ShowValue()
        {
            Updating = true;
            try { ((CheckBox)Inner).CheckState = CheckState; } finally { Updating = false; }
        }

        public override string Text { get => Properties.Caption; set { Properties.Caption = value; Inner.Text = value; } }

        public event EventHandler CheckedChanged;
        public event EventHandler CheckStateChanged;
    }

    /// <summary>A picture editor: EditValue is the image (or its bytes).</summary>
    public class PictureEdit : BaseEdit
    {
        protected override Control CreateInner() => new PictureBox { SizeMode = PictureBoxSizeMode.Zoom };
        protected override RepositoryItem CreateRepositoryItem() => new RepositoryItemPictureEdit();
        public new RepositoryItemPictureEdit Properties => (RepositoryItemPictureEdit)base.Properties;
        public Image Image { get => ((PictureBox)Inner).Image; set => EditValue = value; }
        protected override void ShowValue() => ((PictureBox)Inner).Image = EditValue as Image ?? (EditValue is byte[] b && b.Length > 0 ? Image.FromStream(new System.IO.MemoryStream(b)) : null);
        public event DevExpress.XtraEditors.Events.PopupMenuShowingEventHandler PopupMenuShowing;
        public event ImageEditor.ImageEditorDialogClosedEventHandler ImageEditorDialogClosed;
        /// <summary>
        /// Reads the file at once on the calling thread and returns a finished task; DevExpress's
        /// LoadAsync loads the image in the background.
        /// </summary>
        public System.Threading.Tasks.Task LoadAsync(string path) { Image = Image.FromFile(path); return System.Threading.Tasks.Task.CompletedTask; }
        /// <summary>
        /// Shows no dialog: ImageEditorDialogClosed fires at once with Cancel and the current
        /// image, where DevExpress opens its image editor dialog first.
        /// </summary>
        public void ShowImageEditorDialog() { ImageEditorDialogClosed?.Invoke(this, new ImageEditor.ImageEditorDialogClosedEventAgrs(DialogResult.Cancel, Image, false)); }
        public void LoadImage() { using (var d = new OpenFileDialog()) if (d.ShowDialog() == DialogResult.OK) Image = Image.FromFile(d.FileName); }
    }

    /// <summary>A progress bar: Properties.Maximum and Position.</summary>
    public partial class ProgressBarControl : BaseEdit
    {
        protected override Control CreateInner() => new ProgressBar();
        protected override RepositoryItem CreateRepositoryItem() => new RepositoryItemProgressBar();
        public new RepositoryItemProgressBar Properties => (RepositoryItemProgressBar)base.Properties;
        public int Position { get => EditValue is int i ? i : int.TryParse(Convert.ToString(EditValue), out var v) ? v : 0; set => EditValue = value; }
        public void Increment(int value) => Position += value;
        public void PerformStep() => Position += Properties.Step;
        protected override void ShowValue()
        {
            var bar = (ProgressBar)Inner;
            bar.Minimum = Properties.Minimum;
            bar.Maximum = Math.Max(Properties.Minimum, Properties.Maximum);
            bar.Value = Math.Max(bar.Minimum, Math.Min(bar.Maximum, Position));
        }
    }

    /// <summary>A search box: the text typed is the search text.</summary>
    public class SearchControl : ButtonEdit
    {
        protected override RepositoryItem CreateRepositoryItem() => new RepositoryItemSearchControl();
        public new RepositoryItemSearchControl Properties => (RepositoryItemSearchControl)base.Properties;
        public Control Client { get; set; }

        /// <summary>The typed text filters the client (a grid shows the rows that hold it).</summary>
        protected override void OnInnerTextChanged()
        {
            base.OnInnerTextChanged();
            ((Client ?? Properties.Client) as ISearchControlClient)?.ApplyFindFilter(Text);
        }
    }

    /// <summary>A control a search control filters by the typed text.</summary>
    public interface ISearchControlClient
    {
        void ApplyFindFilter(string text);
    }

    public class LabelControl : Label
    {
        public LabelControl() { AutoSize = true; }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public AppearanceObject AppearanceHovered { get; } = new AppearanceObject();
        public LabelAutoSizeMode AutoSizeMode { get; set; }
        public object StyleController { get; set; }
        /// <summary>
        /// Kept only: the label draws its text as plain Windows Forms text, so tags show as typed;
        /// DevExpress's label renders HTML tags when this is true.
        /// </summary>
        public bool AllowHtmlString { get; set; }
        public ImageOptions ImageOptions { get; } = new ImageOptions();
        public LabelControlImageAlignToText ImageAlignToText { get; set; }
        public new BorderStyles BorderStyle { get; set; }
        public ToolTipController ToolTipController { get; set; }
        public SuperToolTip SuperTip { get; set; }
    }

    public enum LabelAutoSizeMode { Default, None, Horizontal, Vertical }
    public enum LabelControlImageAlignToText { None, LeftCenter, TopCenter }

    public partial class SimpleButton : Button
    {
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public ImageOptions ImageOptions { get; } = new ImageOptions();
        /// <summary>
        /// Kept only: the button still takes focus when this is false, unlike DevExpress, whose
        /// button then cannot be focused.
        /// </summary>
        public bool AllowFocus { get; set; } = true;
        public ButtonStyles ButtonStyle { get; set; }
        public ToolTipController ToolTipController { get; set; }
        public SuperToolTip SuperTip { get; set; }
        public new Image Image { get => ImageOptions.Image; set { ImageOptions.Image = value; base.Image = value; } }
        public PaintStyles PaintStyle { get; set; }
        public bool AutoWidthInLayoutControl { get; set; }
        public string ToolTip { get; set; }
        protected override void OnCreateControl() { base.OnCreateControl(); if (base.Image == null) base.Image = ImageOptions.GetImage(); if (base.Image != null) TextImageRelation = TextImageRelation.ImageBeforeText; }
    }

    public enum PaintStyles { Default, Light }

    /// <summary>A button with a drop-down: a click on it shows the drop-down control (a menu).</summary>
    public class DropDownButton : SimpleButton
    {
        public IComponent DropDownControl { get; set; }
        public bool ActAsDropDown { get; set; }
        public DropDownArrowStyle DropDownArrowStyle { get; set; }
        public event EventHandler ShowDropDownControl;
        protected override void OnClick(EventArgs e)
        {
            base.OnClick(e);
            // With its arrow hidden the whole button opens the drop-down.
            if ((ActAsDropDown || DropDownArrowStyle == DropDownArrowStyle.Hide) && DropDownControl != null) ShowDropDown();
        }
        public void ShowDropDown()
        {
            ShowDropDownControl?.Invoke(this, EventArgs.Empty);
            var m = DropDownControl?.GetType().GetMethod("ShowPopup", new[] { typeof(Point) });
            m?.Invoke(DropDownControl, new object[] { PointToScreen(new Point(0, Height)) });
        }
    }

    public enum DropDownArrowStyle { Default, SplitButton, Show, Hide }

    public class GroupControl : GroupBox, System.ComponentModel.ISupportInitialize
    {
        public void BeginInit() { }
        public void EndInit() { }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public AppearanceObject AppearanceCaption { get; } = new AppearanceObject();
        public bool ShowCaption { get; set; } = true;
        public GroupStyle GroupStyle { get; set; }
        public Locations CaptionLocation { get; set; }
        public new BorderStyles BorderStyle { get; set; }
        public ButtonPanel.BaseButtonCollection CustomHeaderButtons { get; } = new ButtonPanel.BaseButtonCollection();
    }

    public enum GroupStyle { Default, Title, Light, Card }

    public class PanelControl : Panel, ISupportInitialize
    {
        void ISupportInitialize.BeginInit() { }
        void ISupportInitialize.EndInit() { }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public new BorderStyles BorderStyle { get; set; }
    }

    public class SplitterControl : Splitter { }

    /// <summary>A list box: a Windows Forms list box with DataSource.</summary>
    public class ListBoxControl : ListBox, ISupportInitialize
    {
        void ISupportInitialize.BeginInit() { }
        void ISupportInitialize.EndInit() { }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public new BorderStyles BorderStyle { get; set; }
        public bool HotTrackItems { get; set; }
        public bool ItemAutoHeight { get; set; }
        public new ListBoxItemCollection Items { get; }
        public ListBoxControl() { Items = new ListBoxItemCollection(base.Items); }
        public object GetItem(int index) => index >= 0 && index < base.Items.Count ? base.Items[index] : null;
        public string GetItemText(int index) => GetItemText(GetItem(index));
        public object GetItemValue(int index) => FilterItemValue(GetItem(index));
        object FilterItemValue(object item) => string.IsNullOrEmpty(ValueMember) || item == null ? item : TypeDescriptor.GetProperties(item)[ValueMember]?.GetValue(item) ?? item;
    }

    /// <summary>The items of a list box: the Windows Forms collection under it.</summary>
    public class ListBoxItemCollection : IEnumerable
    {
        readonly ListBox.ObjectCollection items;
        internal ListBoxItemCollection(ListBox.ObjectCollection items) { this.items = items; }
        public int Count => items.Count;
        public object this[int index] { get => items[index]; set => items[index] = value; }
        public int Add(object item) => items.Add(item);
        public int Add(object value, int imageIndex) => items.Add(new ImageListBoxItem(value, imageIndex));
        public void Insert(int index, object item) => items.Insert(index, item);
        public void AddRange(object[] list) => items.AddRange(list);
        public void Clear() => items.Clear();
        public void Remove(object item) => items.Remove(item);
        public int IndexOf(object item) => items.IndexOf(item);
        public bool Contains(object item) => items.Contains(item);
        /// <summary>
        /// Both do nothing here; in DevExpress the list is not redrawn between BeginUpdate and
        /// EndUpdate.
        /// </summary>
        public void BeginUpdate() { }
        public void EndUpdate() { }
        public IEnumerator GetEnumerator() => items.GetEnumerator();
    }

    /// <summary>A list box whose items carry an image from ImageList.</summary>
    public class ImageListBoxControl : ListBoxControl
    {
        public object ImageList { get; set; }
        public string ImageIndexMember { get; set; }
    }

    public partial class CheckedListBoxControl : CheckedListBox
    {
        public new CheckedListBoxItemCollection Items { get; } = new CheckedListBoxItemCollection();
    }

    /// <summary>XtraDialog: a dialog that shows a control with buttons.</summary>
    public static class XtraDialog
    {
        public static DialogResult Show(UserControl control, string caption, MessageBoxButtons buttons = MessageBoxButtons.OKCancel) => Show(null, control, caption, buttons);
        /// <summary>
        /// Only two layouts are made: OK alone for MessageBoxButtons.OK, and OK with a cancel
        /// button for any other value; DevExpress shows the buttons asked for, such as Yes and No.
        /// </summary>
        public static DialogResult Show(IWin32Window owner, Control control, string caption, MessageBoxButtons buttons = MessageBoxButtons.OKCancel)
        {
            using (var form = new XtraForm { Text = caption, StartPosition = FormStartPosition.CenterParent, AutoSize = true, AutoSizeMode = AutoSizeMode.GrowAndShrink, FormBorderStyle = FormBorderStyle.FixedDialog })
            {
                var ok = new Button { Text = "OK", DialogResult = DialogResult.OK };
                var cancel = new Button { Text = "Abbrechen", DialogResult = DialogResult.Cancel };
                var bar = new FlowLayoutPanel { Dock = DockStyle.Bottom, FlowDirection = FlowDirection.RightToLeft, AutoSize = true };
                if (buttons != MessageBoxButtons.OK) bar.Controls.Add(cancel);
                bar.Controls.Add(ok);
                control.Dock = DockStyle.Fill;
                form.Controls.Add(control);
                form.Controls.Add(bar);
                form.AcceptButton = ok;
                form.CancelButton = cancel;
                var result = owner == null ? form.ShowDialog() : form.ShowDialog(owner);
                form.Controls.Remove(control);
                return result;
            }
        }
    }

    public enum ExpressionEditorMode { Standard, AutoComplete }
    public enum FilterControlAllowAggregateEditing { No, Aggregate, AggregateWithCondition }
    public enum FilterEditorViewMode { Visual, Text, VisualAndText, TextAndVisual }
    public enum FindMode { Default, Always, FindClick }
    public enum FormatCondition { None, Equal, NotEqual, Between, NotBetween, Less, Greater, GreaterOrEqual, LessOrEqual, Expression }
    public enum FormatConditionValueType { Automatic, Number, Percent }
    public enum PopupFilterMode { Default, StartsWith, Contains }
    public enum WaitAnimationOptions { Default, Indicator, Panel }

    /// <summary>Format rules of a grid: the colours and conditions are kept for the grid to paint.</summary>
    public abstract class FormatConditionRuleBase
    {
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public string PredefinedName { get; set; } = "";
    }
    public class FormatConditionRuleExpression : FormatConditionRuleBase { public string Expression { get; set; } = ""; }
    public class FormatConditionRuleValue : FormatConditionRuleBase { public FormatCondition Condition { get; set; } public object Value1 { get; set; } public object Value2 { get; set; } public string Expression { get; set; } = ""; }
    public class FormatConditionRuleDataBar : FormatConditionRuleBase { public FormatConditionValueType MinimumType { get; set; } public FormatConditionValueType MaximumType { get; set; } public decimal Minimum { get; set; } public decimal Maximum { get; set; } public bool AllowNegativeAxis { get; set; } public AppearanceObject AppearanceNegative { get; } = new AppearanceObject(); public bool DrawAxis { get; set; } public bool DrawAxisAtMiddle { get; set; } }
    public class FormatConditionRule3ColorScale : FormatConditionRuleBase { public Color MinimumColor { get; set; } public Color MiddleColor { get; set; } public Color MaximumColor { get; set; } public decimal Minimum { get; set; } public decimal Middle { get; set; } public decimal Maximum { get; set; } public FormatConditionValueType MinimumType { get; set; } public FormatConditionValueType MiddleType { get; set; } public FormatConditionValueType MaximumType { get; set; } }
}
