// Stand-in for DevExpress.XtraEditors (DevExpress's WinForms editors): the repository items (an editor's
// settings and events, shared by in-place editors of grids and bars) and the editor buttons, items and
// event arguments of DevExpress.XtraEditors.Controls.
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

namespace DevExpress.XtraEditors.Repository
{
    /// <summary>An editor's settings and events.</summary>
    public partial class RepositoryItem : Component, ISupportInitialize
    {
        public BaseEdit OwnerEdit { get; internal set; }
        public string Name { get; set; } = "";
        public object Tag { get; set; }
        public bool ReadOnly { get => readOnly; set { readOnly = value; if (OwnerEdit?.Inner is TextBoxBase t) t.ReadOnly = value; } }
        bool readOnly;
        public bool AutoHeight { get; set; } = true;
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public AppearanceObject AppearanceReadOnly { get; } = new AppearanceObject();
        public AppearanceObject AppearanceDisabled { get; } = new AppearanceObject();
        public AppearanceObject AppearanceFocused { get; } = new AppearanceObject();
        public FormatInfo DisplayFormat { get; } = new FormatInfo();
        public FormatInfo EditFormat { get; } = new FormatInfo();
        public string NullText { get; set; } = "";
        public BorderStyles BorderStyle { get; set; }
        public ExportMode ExportMode { get; set; }
        public int EditValueChangedDelay { get; set; }
        public EditValueChangedFiringMode EditValueChangedFiringMode { get; set; }
        public bool AllowFocused { get; set; } = true;
        /// <summary>
        /// The name is the class name with "RepositoryItem" taken out, so RepositoryItemCheckEdit
        /// gives "CheckEdit" but RepositoryItemComboBox gives "ComboBox". In DevExpress, this
        /// property returns the editor's registered name, which is "ComboBoxEdit" for a combo box.
        /// </summary>
        public virtual string EditorTypeName => GetType().Name.Replace("RepositoryItem", "");

        /// <summary>The text that shows a value, by DisplayFormat.</summary>
        public virtual string FormatEditValue(object value) => value == null || value is DBNull ? "" : DisplayFormat.GetDisplayText(value);
        public virtual string GetDisplayText(object value) => FormatEditValue(value);
        /// <summary>The value that typed text stands for.</summary>
        public virtual object ParseEditValue(string text) => text;

        /// <summary>The editor this item is the settings of (TextEdit for RepositoryItemTextEdit …), sharing this item as its Properties.</summary>
        public virtual BaseEdit CreateEditor()
        {
            var type = GetType();
            Type editorType = null;
            for (; editorType == null && type != typeof(RepositoryItem); type = type.BaseType)
            {
                var name = type.FullName.Replace(".Repository.RepositoryItem", ".");
                editorType = type.Assembly.GetType(name) ?? type.Assembly.GetType(name + "Edit");
            }
            var editor = (BaseEdit)Activator.CreateInstance(editorType ?? typeof(TextEdit));
            editor.UseProperties(this);
            return editor;
        }
        /// <summary>
        /// BeginUpdate and EndUpdate do nothing in this stub, so each setting changed between them
        /// takes effect at once. In DevExpress, they hold back change notifications to the owning
        /// editors until the matching EndUpdate.
        /// </summary>
        public void BeginUpdate() { }
        public void EndUpdate() { }
        public void BeginInit() { }
        public void EndInit() { }
        /// <summary>
        /// Assign copies nothing in this stub, so the target item keeps its own settings. In
        /// DevExpress, Assign copies the given item's settings and events onto this one.
        /// </summary>
        public virtual void Assign(RepositoryItem item) { }

        public event ChangingEventHandler EditValueChanging;
        public event EventHandler EditValueChanged;
        public event KeyEventHandler KeyDown;
        public event KeyEventHandler KeyUp;
        public event KeyPressEventHandler KeyPress;
        public event CancelEventHandler Validating;
        public event ConvertEditValueEventHandler ParseEditValueEvent;
        public event CustomDisplayTextEventHandler CustomDisplayText;
        internal void RaiseEditValueChanging(object sender, ChangingEventArgs e) => EditValueChanging?.Invoke(sender, e);
        internal void RaiseEditValueChanged(object sender) => EditValueChanged?.Invoke(sender, EventArgs.Empty);
        internal virtual void RaiseButtonClick(object sender, ButtonPressedEventArgs e) { }
        internal virtual void RaiseCheckedChanged(object sender) { }
    }

    public enum ExportMode { Default, Value, DisplayText }

    public class RepositoryItemTextEdit : RepositoryItem
    {
        public Mask.MaskProperties Mask { get; } = new Mask.MaskProperties();
        public MaskSettings MaskSettings { get; } = new MaskSettings();
        public int MaxLength { get; set; }
        public bool ValidateOnEnterKey { get; set; }
        public char PasswordChar { get; set; }
        public bool UseSystemPasswordChar { get; set; }
        public CharacterCasing CharacterCasing { get; set; }
        public TextEditStyles TextEditStyle { get; set; }
        public DefaultBoolean AllowNullInput { get; set; }
        public DefaultBoolean NullValuePromptShowForEmptyValue { get; set; }
        public string NullValuePrompt { get; set; } = "";
        public bool ShowNullValuePrompt { get; set; }
        public HorzAlignment HAlignment { get; set; }

        /// <summary>Numeric masks read the text as a number; others keep the text.</summary>
        public override object ParseEditValue(string text)
        {
            if (Mask.MaskType == DevExpress.XtraEditors.Mask.MaskType.Numeric)
                return decimal.TryParse(text, NumberStyles.Any, CultureInfo.CurrentCulture, out var d) ? (object)d : null;
            return text;
        }
    }

    /// <summary>
    /// Set ignores both its name and its value in this stub, so a mask option given this way has no
    /// effect. In DevExpress, Set stores that option in the mask settings.
    /// </summary>
    public class MaskSettings { public string MaskExpression { get; set; } = ""; public void Set(string name, object value) { } }

    public partial class RepositoryItemMemoEdit : RepositoryItemTextEdit
    {
        public ScrollBars ScrollBars { get; set; }
        public bool WordWrap { get; set; } = true;
        public bool AcceptsTab { get; set; }
        public bool AcceptsReturn { get; set; } = true;
        public int LinesCount { get; set; }
    }

    public class RepositoryItemMemoExEdit : RepositoryItemButtonEdit { public bool ShowIcon { get; set; } public ScrollBars ScrollBars { get; set; } }

    /// <summary>A text editor with buttons: Buttons and the ButtonClick event.</summary>
    public class RepositoryItemButtonEdit : RepositoryItemTextEdit
    {
        public RepositoryItemButtonEdit() { Buttons.Add(new EditorButton()); }
        public EditorButtonCollection Buttons { get; } = new EditorButtonCollection();
        public event ButtonPressedEventHandler ButtonClick;
        public event ButtonPressedEventHandler ButtonPressed;
        /// <summary>
        /// Both events fire together in this stub, ButtonClick first and then ButtonPressed. In
        /// DevExpress, ButtonPressed fires when the button is pressed and ButtonClick fires when it
        /// is clicked, so ButtonPressed comes first.
        /// </summary>
        internal override void RaiseButtonClick(object sender, ButtonPressedEventArgs e) { ButtonClick?.Invoke(sender, e); ButtonPressed?.Invoke(sender, e); }
    }

    public class RepositoryItemPopupBase : RepositoryItemButtonEdit
    {
        public RepositoryItemPopupBase() { Buttons.Clear(); Buttons.Add(new EditorButton(ButtonPredefines.Combo)); }
        public bool ShowDropDown { get; set; } = true;
        public Size PopupFormSize { get; set; }
        public Size PopupFormMinSize { get; set; }
        public bool PopupSizeable { get; set; } = true;
        public bool CloseOnOuterMouseClick { get; set; } = true;
        public ShowDropDown ShowPopupShadow { get; set; }
        public event CancelEventHandler QueryPopUp;
        public event CancelEventHandler QueryCloseUp;
        public event EventHandler Popup;
        public event EventHandler BeforePopup;
        public event ClosedEventHandler Closed;
        public event CloseUpEventHandler CloseUp;
        internal void RaiseQueryPopUp(object sender, CancelEventArgs e) { BeforePopup?.Invoke(sender, EventArgs.Empty); QueryPopUp?.Invoke(sender, e); }
        internal void RaisePopup(object sender) => Popup?.Invoke(sender, EventArgs.Empty);
        internal void RaiseClosed(object sender, ClosedEventArgs e) => Closed?.Invoke(sender, e);
    }

    public enum ShowDropDown { Never, SingleClick, DoubleClick }

    /// <summary>A combo box's settings: Items and the SelectedIndexChanged event.</summary>
    public partial class RepositoryItemComboBox : RepositoryItemPopupBase
    {
        public ComboBoxItemCollection Items { get; } = new ComboBoxItemCollection();
        public int DropDownRows { get; set; } = 7;
        public bool Sorted { get; set; }
        public bool CycleOnDblClick { get; set; } = true;
        public bool UseCtrlScroll { get; set; }
        public bool AutoComplete { get; set; } = true;
        public event EventHandler SelectedIndexChanged;
        public event EventHandler SelectedValueChanged;
        internal void RaiseSelectedIndexChanged(object sender) { SelectedIndexChanged?.Invoke(sender, EventArgs.Empty); SelectedValueChanged?.Invoke(sender, EventArgs.Empty); }
    }

    public class RepositoryItemMRUEdit : RepositoryItemComboBox
    {
        public int MaxItemCount { get; set; } = 7;
        public bool AllowRemoveMRUItems { get; set; } = true;
        public ResizeMode PopupResizeMode { get; set; }
    }

    public class RepositoryItemImageComboBox : RepositoryItemComboBox
    {
        public new ImageComboBoxItemCollection Items { get; }
        public RepositoryItemImageComboBox() { Items = new ImageComboBoxItemCollection(base.Items); }
        public object SmallImages { get; set; }
        public object LargeImages { get; set; }
        public HorzAlignment GlyphAlignment { get; set; }
        public override string FormatEditValue(object value) => Items.GetItem(value)?.Description ?? base.FormatEditValue(value);
    }

    public class RepositoryItemCheckedComboBoxEdit : RepositoryItemPopupBase
    {
        public CheckedListBoxItemCollection Items { get; } = new CheckedListBoxItemCollection();
        public char SeparatorChar { get; set; } = ',';
        public object DataSource { get; set; }
        public string DisplayMember { get; set; } = "";
        public string ValueMember { get; set; } = "";
        public bool SelectAllItemVisible { get; set; } = true;
        public bool ShowButtons { get; set; } = true;
        /// <summary>The checked items' values, joined by the separator and a space.</summary>
        public object GetCheckedItems() => string.Join(SeparatorChar + " ", Items.Where(i => i.CheckState == CheckState.Checked).Select(i => Convert.ToString(i.Value)));
        public override string FormatEditValue(object value) => Convert.ToString(value);
    }

    public partial class RepositoryItemDateEdit : RepositoryItemPopupBase
    {
        public DateTime MinValue { get; set; }
        public DateTime MaxValue { get; set; }
        public bool ShowToday { get; set; } = true;
        public int RowCount { get; set; } = 1;
        public bool ShowClear { get; set; } = true;
        RepositoryItemTimeEdit calendarTime;
        public RepositoryItemTimeEdit CalendarTimeProperties => calendarTime ?? (calendarTime = new RepositoryItemTimeEdit());
        public DefaultBoolean CalendarTimeEditing { get; set; }
        public VistaCalendarViewStyle VistaCalendarViewStyle { get; set; }
        public DefaultBoolean ShowWeekNumbers { get; set; }
        public override string FormatEditValue(object value) =>
            value is DateTime d ? (DisplayFormat.FormatString != "" ? d.ToString(DisplayFormat.FormatString) : d.TimeOfDay == TimeSpan.Zero ? d.ToShortDateString() : d.ToString("g")) : base.FormatEditValue(value);
        public override object ParseEditValue(string text) => DateTime.TryParse(text, out var d) ? (object)d : null;
    }

    [Flags] public enum VistaCalendarViewStyle { Default = 0, MonthView = 1, YearView = 2 }

    public class RepositoryItemTimeEdit : RepositoryItemButtonEdit
    {
        public TimeEditStyle TimeEditStyle { get; set; }
        public override string FormatEditValue(object value) => value is DateTime d ? d.ToShortTimeString() : base.FormatEditValue(value);
        public override object ParseEditValue(string text) => DateTime.TryParse(text, out var d) ? (object)d : null;
    }

    public enum TimeEditStyle { SpinButtons, TouchUI }

    public class RepositoryItemTimeSpanEdit : RepositoryItemButtonEdit
    {
        public int MinMinutes { get; set; }
        public TimeEditStyle TimeEditStyle { get; set; }
        public override object ParseEditValue(string text) => TimeSpan.TryParse(text, out var t) ? (object)t : null;
        public bool AllowEditDays { get; set; } = true;
    }

    public class RepositoryItemSpinEdit : RepositoryItemButtonEdit
    {
        public decimal MinValue { get; set; }
        public decimal MaxValue { get; set; }
        public decimal Increment { get; set; } = 1;
        public bool IsFloatValue { get; set; } = true;

        bool HasLimits => MinValue != 0 || MaxValue != 0;

        /// <summary>
        /// The typed number, whole unless IsFloatValue, at most MaxValue (both limits 0: none); one below MinValue may
        /// still grow by the next digit: the editor raises it when left (Validate).
        /// </summary>
        public override object ParseEditValue(string text)
        {
            if (!decimal.TryParse(text, out var d)) return null;
            if (!IsFloatValue) d = decimal.Round(d);
            return HasLimits ? Math.Min(d, MaxValue) : d;
        }

        internal object Validate(object value) => HasLimits && value != null && Convert.ToDecimal(value) < MinValue ? MinValue : value;
    }

    public class RepositoryItemPopupContainerEdit : RepositoryItemPopupBase
    {
        public PopupContainerControl PopupControl { get; set; }
        public bool ShowPopupCloseButton { get; set; } = true;
        public bool CloseOnLostFocus { get; set; } = true;
        public bool FocusPopupControl { get; set; } = true;
    }

    public class RepositoryItemCheckEdit : RepositoryItem
    {
        string caption = "";
        /// <summary>The text beside the box, shown by the editor that owns these settings.</summary>
        public string Caption { get => caption; set { caption = value ?? ""; if (OwnerEdit?.Inner is CheckBox box) box.Text = caption; } }
        public object ValueChecked { get; set; } = true;
        public object ValueUnchecked { get; set; } = false;
        public object ValueGrayed { get; set; }
        public bool AllowGrayed { get; set; }
        public CheckStyles CheckStyle { get; set; }
        public CheckBoxOptions CheckBoxOptions { get; } = new CheckBoxOptions();
        public StyleIndeterminate NullStyle { get; set; }
        public int RadioGroupIndex { get; set; } = -1;
        public HorzAlignment GlyphAlignment { get; set; }
        public event EventHandler CheckedChanged;
        internal override void RaiseCheckedChanged(object sender) => CheckedChanged?.Invoke(sender, EventArgs.Empty);
    }

    public class CheckBoxOptions { public CheckBoxStyle Style { get; set; } }

    public partial class RepositoryItemPictureEdit : RepositoryItem
    {
        public PictureSizeMode SizeMode { get; set; }
        public bool ShowMenu { get; set; } = true;
        public DefaultBoolean ShowEditMenuItem { get; set; }
        public ImageEditor.PictureStoreMode PictureStoreMode { get; set; }
    }


    public class RepositoryItemBaseProgressBar : RepositoryItem
    {
        public bool ShowTitle { get; set; }
        public ProgressViewStyle ProgressViewStyle { get; set; }
    }

    public class RepositoryItemProgressBar : RepositoryItemBaseProgressBar
    {
        public int Minimum { get; set; }
        public int Maximum { get; set; } = 100;
        public int Step { get; set; } = 10;
        public bool PercentView { get; set; } = true;
    }

    public class RepositoryItemMarqueeProgressBar : RepositoryItemBaseProgressBar
    {
        public int MarqueeAnimationSpeed { get; set; } = 100;
        public bool Stopped { get; set; }
    }

    public partial class RepositoryItemSearchControl : RepositoryItemButtonEdit
    {
        public bool ShowSearchButton { get; set; } = true;
        public bool ShowClearButton { get; set; } = true;
        public bool ShowMRUButton { get; set; }
        public FindMode FindDelay_Mode { get; set; }
        public int FindDelay { get; set; } = 1000;
        public Control Client { get; set; }
        public string SearchByCaptions { get; set; } = "";
        public string SearchByMembers { get; set; } = "";
    }

    /// <summary>A lookup's list: DataSource with DisplayMember and ValueMember.</summary>
    public class RepositoryItemLookUpEditBase : RepositoryItemPopupBase
    {
        public object DataSource { get; set; }
        public string DisplayMember { get; set; } = "";
        public string ValueMember { get; set; } = "";
        public bool ImmediatePopup { get; set; }
        public PopupFilterMode PopupFilterMode { get; set; }
        public BestFitMode BestFitMode { get; set; }
        public bool AcceptEditorTextAsNewValue_Bool { get; set; }
        public DefaultBoolean AcceptEditorTextAsNewValue { get; set; }
        public bool ShowFooter { get; set; } = true;
        public TextEditStyles TextEditStyle2 { get; set; }
        public event ProcessNewValueEventHandler ProcessNewValue;

        public IList GetRows() => DataSource == null ? new object[0] : ListBindingHelper.GetList(DataSource) as IList ?? new object[0];
        public object GetRowValue(object row, string member) => row == null || string.IsNullOrEmpty(member) ? row : TypeDescriptor.GetProperties(row)[member]?.GetValue(row);
        /// <summary>The row whose ValueMember equals the value.</summary>
        public object GetRowByKeyValue(object value) => GetRows().Cast<object>().FirstOrDefault(r => Equals(GetRowValue(r, ValueMember), value));
        public object GetKeyValue(int index) { var rows = GetRows(); return index >= 0 && index < rows.Count ? GetRowValue(rows[index], ValueMember) : null; }
        public object GetDisplayValueByKeyValue(object value) { var r = GetRowByKeyValue(value); return r == null ? value : GetRowValue(r, DisplayMember); }
        public override string FormatEditValue(object value) => value == null || value is DBNull ? "" : Convert.ToString(GetDisplayValueByKeyValue(value));
    }

    public class RepositoryItemLookUpEdit : RepositoryItemLookUpEditBase
    {
        public LookUpColumnInfoCollection Columns { get; } = new LookUpColumnInfoCollection();
        public bool ShowHeader { get; set; } = true;
        public SearchMode SearchMode { get; set; }
        public int DropDownRows { get; set; } = 7;
        /// <summary>
        /// PopulateColumns adds no columns in this stub, so Columns keeps only what the caller
        /// adds. In DevExpress, it creates one column for each field of the data source.
        /// </summary>
        public void PopulateColumns() { }
    }

    public enum SearchMode { OnlyInPopup, AutoComplete, AutoFilter, AutoSearch }

    public class RepositoryItemHyperLinkEdit : RepositoryItemButtonEdit
    {
        public bool SingleClick { get; set; }
        public string Caption { get; set; } = "";
        public event OpenLinkEventHandler OpenLink;
    }

    public partial class RepositoryItemColorPickEdit : RepositoryItemPopupBase
    {
        public bool ShowSystemColors { get; set; } = true;
        public override string FormatEditValue(object value) => value is Color c ? c.Name : base.FormatEditValue(value);
    }

    public class RepositoryItemRadioGroup : RepositoryItem
    {
        public RadioGroupItemCollection Items { get; } = new RadioGroupItemCollection();
        public int Columns { get; set; }
    }

    public partial class RepositoryItemRichTextEdit : RepositoryItem
    {
        public RichTextEditDocumentFormat DocumentFormat { get; set; }
        public object CustomHeight { get; set; }
        public int MaxHeight { get; set; }
    }

    public enum RichTextEditDocumentFormat { Rtf, Html, PlainText, Mht, Doc, Docx }

    public class RepositoryItemTrackBar : RepositoryItem
    {
        public int Minimum { get; set; }
        public int Maximum { get; set; } = 10;
        public int SmallChange { get; set; } = 1;
        public int LargeChange { get; set; } = 5;
        public TickStyle TickStyle { get; set; } = TickStyle.BottomRight;
    }

    public class RepositoryItemZoomTrackBar : RepositoryItemTrackBar
    {
        public int Middle { get; set; } = 5;
        public bool ScrollThumbStyle { get; set; }
    }

    public enum GridLookUpSearchMode { AutoComplete, AutoFilter, AutoSearch, OnlyInPopup, AutoSuggest }

    /// <summary>Items added to a repository collection of a control.</summary>
    public class RepositoryItemCollection : List<RepositoryItem>
    {
        public void AddRange(RepositoryItem[] items) => base.AddRange(items);
    }

    /// <summary>The repository of in-place editors a grid or tree keeps.</summary>
    public class PersistentRepository : Component
    {
        public PersistentRepository() { }
        public PersistentRepository(IContainer container) { container?.Add(this); }
        public RepositoryItemCollection Items { get; } = new RepositoryItemCollection();
    }
}

namespace DevExpress.XtraEditors.Controls
{
    using DevExpress.XtraEditors.Repository;

    public enum BorderStyles { Default, NoBorder, Simple, Flat, HotFlat, UltraFlat, Style3D, Office2003 }
    public enum ButtonPredefines { Ellipsis, Glyph, Combo, DropDown, Close, Right, Left, Up, Down, OK, Plus, Minus, Redo, Undo, Delete, Search, Clear, Separator, SpinUp, SpinDown, SpinRight, SpinLeft }
    public enum ButtonStyles { Default, Simple, Flat, HotFlat, UltraFlat, Style3D, Office2003 }
    public enum TextEditStyles { Standard, DisableTextEditor, HideTextEditor }
    public enum CheckStyles { Standard, Radio, UserDefined, Style1, Style2, Style3 }
    public enum CheckBoxStyle { Default, Custom, SvgCheckBox1, SvgToggle1 }
    public enum StyleIndeterminate { Unchecked, Inactive, Checked, InactiveChecked, Grayed }
    public enum BestFitMode { None, BestFit, BestFitResizePopup }
    public enum EditValueChangedFiringMode { Default, Buffered }
    public enum ExceptionMode { Default, DisplayError, Ignore, NoAction, ThrowException }
    public enum ProgressViewStyle { Broken, Solid }
    public enum ResizeMode { Default, FrameResize, LiveSize }

    /// <summary>A button of a ButtonEdit.</summary>
    public class EditorButton
    {
        public EditorButton() : this(ButtonPredefines.Ellipsis) { }
        public EditorButton(ButtonPredefines kind) { Kind = kind; }
        public EditorButton(ButtonPredefines kind, string caption, int width, bool enabled, bool visible, bool isLeft, ImageLocation imageLocation, Image image) : this(kind)
        { Caption = caption ?? ""; Width = width; Enabled = enabled; Visible = visible; IsLeft = isLeft; ImageOptions.Image = image; }
        public EditorButton(ButtonPredefines kind, string caption, int width, bool enabled, bool visible, bool isLeft, EditorButtonImageOptions imageOptions,
            KeyShortcut shortcut, SerializableAppearanceObject appearance, SerializableAppearanceObject appearanceHovered, SerializableAppearanceObject appearancePressed,
            SerializableAppearanceObject appearanceDisabled, string toolTip, object tag, SuperToolTip superTip, ToolTipAnchor toolTipAnchor)
            : this(kind) { Caption = caption ?? ""; Width = width; Enabled = enabled; Visible = visible; IsLeft = isLeft; if (imageOptions != null) ImageOptions = imageOptions; ToolTip = toolTip; Tag = tag; SuperTip = superTip; }
        public EditorButton(object tag, ButtonPredefines kind) : this(kind) { Tag = tag; }
        public ButtonPredefines Kind { get; set; }
        public string Caption { get; set; } = "";
        public int Width { get; set; } = -1;
        public bool Enabled { get; set; } = true;
        public bool Visible { get; set; } = true;
        public bool IsLeft { get; set; }
        public bool IsDefaultButton { get; set; }
        public object Tag { get; set; }
        public string ToolTip { get; set; }
        public SuperToolTip SuperTip { get; set; }
        public EditorButtonImageOptions ImageOptions { get; set; } = new EditorButtonImageOptions();
        public Image Image { get => ImageOptions.Image; set => ImageOptions.Image = value; }
        public KeyShortcut Shortcut { get; set; }
        public int Index { get; internal set; }
    }

    public class EditorButtonImageOptions : ImageOptions
    {
        public EditorButtonImageOptions() { }
        public EditorButtonImageOptions(Image image) { Image = image; }
    }

    public class EditorButtonCollection : List<EditorButton>
    {
        public event EventHandler Changed;
        public new void Add(EditorButton button) { button.Index = Count; base.Add(button); Changed?.Invoke(this, EventArgs.Empty); }
        public void AddRange(EditorButton[] buttons) { foreach (var b in buttons) Add(b); }
        public new void Clear() { base.Clear(); Changed?.Invoke(this, EventArgs.Empty); }
        public new void Remove(EditorButton button) { base.Remove(button); Changed?.Invoke(this, EventArgs.Empty); }
        public EditorButton this[string caption] => Find(b => b.Caption == caption);
    }

    /// <summary>The items of a combo box.</summary>
    public class ComboBoxItemCollection : IList
    {
        readonly List<object> items = new List<object>();
        public event EventHandler Changed;
        void Change() => Changed?.Invoke(this, EventArgs.Empty);
        public int Count => items.Count;
        public object this[int index] { get => items[index]; set { items[index] = value; Change(); } }
        public int Add(object item) { items.Add(item); Change(); return items.Count - 1; }
        public void AddRange(IEnumerable list) { foreach (var i in list) items.Add(i); Change(); }
        public void Insert(int index, object item) { items.Insert(index, item); Change(); }
        public void Remove(object item) { items.Remove(item); Change(); }
        public void RemoveAt(int index) { items.RemoveAt(index); Change(); }
        public void Clear() { items.Clear(); Change(); }
        public bool Contains(object item) => items.Contains(item);
        public int IndexOf(object item) => items.IndexOf(item);
        /// <summary>
        /// BeginUpdate and EndUpdate do nothing in this stub, so every Add, Remove or Clear between
        /// them still raises Changed at once. In DevExpress, they hold back updates until
        /// EndUpdate.
        /// </summary>
        public void BeginUpdate() { }
        public void EndUpdate() { }
        public IEnumerator GetEnumerator() => items.GetEnumerator();
        bool IList.IsReadOnly => false;
        bool IList.IsFixedSize => false;
        object ICollection.SyncRoot => items;
        bool ICollection.IsSynchronized => false;
        void ICollection.CopyTo(Array array, int index) => ((ICollection)items).CopyTo(array, index);
    }

    /// <summary>An image combo box's items, kept in the combo box's own item list.</summary>
    public partial class ImageComboBoxItemCollection : IEnumerable<ImageComboBoxItem>
    {
        readonly ComboBoxItemCollection items;
        internal ImageComboBoxItemCollection(ComboBoxItemCollection items) { this.items = items; }
        public int Count => items.Count;
        public ImageComboBoxItem this[int index] => (ImageComboBoxItem)items[index];
        public void Add(ImageComboBoxItem item) => items.Add(item);
        public void AddRange(ImageComboBoxItem[] list) => items.AddRange(list);
        public void Clear() => items.Clear();
        public void Remove(ImageComboBoxItem item) => items.Remove(item);
        public int IndexOf(ImageComboBoxItem item) => items.IndexOf(item);
        /// <summary>
        /// Both are empty, as in the combo box collection that holds these items, so each change
        /// raises that collection's Changed event at once. In DevExpress, BeginUpdate defers the
        /// updates until EndUpdate.
        /// </summary>
        public void BeginUpdate() { }
        public void EndUpdate() { }
        /// <summary>One item for each value of the enum, its name as description.</summary>
        public void AddEnum(Type enumType) { foreach (var v in Enum.GetValues(enumType)) items.Add(new ImageComboBoxItem(v.ToString(), v)); }
        public void AddEnum<T>() => AddEnum(typeof(T));
        public ImageComboBoxItem GetItem(object value) => this.FirstOrDefault(i => Equals(i.Value, value));
        public IEnumerator<ImageComboBoxItem> GetEnumerator() => items.Cast<ImageComboBoxItem>().GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    public class ImageComboBoxItem
    {
        public ImageComboBoxItem() { }
        public ImageComboBoxItem(object value) { Value = value; Description = Convert.ToString(value); }
        public ImageComboBoxItem(string description, object value) { Description = description; Value = value; }
        public ImageComboBoxItem(string description, object value, int imageIndex) : this(description, value) { ImageIndex = imageIndex; }
        public string Description { get; set; } = "";
        public object Value { get; set; }
        public int ImageIndex { get; set; } = -1;
        public override string ToString() => Description;
    }

    public class CheckedListBoxItem
    {
        public CheckedListBoxItem() { }
        public CheckedListBoxItem(object value) { Value = value; }
        public CheckedListBoxItem(object value, bool isChecked) : this(value) { CheckState = isChecked ? CheckState.Checked : CheckState.Unchecked; }
        public CheckedListBoxItem(object value, string description) : this(value) { Description = description; }
        public CheckedListBoxItem(object value, string description, CheckState state) : this(value, description) { CheckState = state; }
        public object Value { get; set; }
        public string Description { get; set; }
        public CheckState CheckState { get; set; }
        public bool Enabled { get; set; } = true;
        public override string ToString() => Description ?? Convert.ToString(Value);
    }

    public partial class CheckedListBoxItemCollection : List<CheckedListBoxItem>
    {
        public void Add(object value) => base.Add(value as CheckedListBoxItem ?? new CheckedListBoxItem(value));
        public void Add(object value, bool isChecked) => base.Add(new CheckedListBoxItem(value, isChecked));
        public void Add(object value, string description) => base.Add(new CheckedListBoxItem(value, description));
        public void AddRange(object[] values) { foreach (var v in values) Add(v); }
        public CheckedListBoxItem this[object value] => Find(i => Equals(i.Value, value));
    }

    public class RadioGroupItem
    {
        public RadioGroupItem() { }
        public RadioGroupItem(object value, string description) { Value = value; Description = description; }
        public object Value { get; set; }
        public string Description { get; set; }
    }

    public class RadioGroupItemCollection : List<RadioGroupItem> { }

    public partial class ImageListBoxItem
    {
        public ImageListBoxItem() { }
        public ImageListBoxItem(object value) { Value = value; }
        public ImageListBoxItem(object value, int imageIndex) : this(value) { ImageIndex = imageIndex; }
        public ImageListBoxItem(object value, string description, int imageIndex) : this(value, imageIndex) { Description = description; }
        public object Value { get; set; }
        public string Description { get; set; }
        public int ImageIndex { get; set; } = -1;
        public object Tag { get; set; }
        public ImageListBoxItemImageOptions ImageOptions { get; } = new ImageListBoxItemImageOptions();
        public override string ToString() => Description ?? Convert.ToString(Value);
    }

    public class ImageListBoxItemImageOptions : ImageOptions { }

    /// <summary>A lookup column: the field shown in the list.</summary>
    public partial class LookUpColumnInfo
    {
        public LookUpColumnInfo() { }
        public LookUpColumnInfo(string fieldName) { FieldName = fieldName; }
        public LookUpColumnInfo(string fieldName, string caption) : this(fieldName) { Caption = caption; }
        public LookUpColumnInfo(string fieldName, int width) : this(fieldName) { Width = width; }
        public LookUpColumnInfo(string fieldName, string caption, int width) : this(fieldName, caption) { Width = width; }
        public string FieldName { get; set; } = "";
        public string Caption { get; set; } = "";
        public int Width { get; set; }
        public bool Visible { get; set; } = true;
    }

    public class LookUpColumnInfoCollection : List<LookUpColumnInfo>
    {
        public void AddRange(LookUpColumnInfo[] columns) => base.AddRange(columns);
    }

    public class ChangingEventArgs : CancelEventArgs
    {
        public ChangingEventArgs(object oldValue, object newValue) { OldValue = oldValue; NewValue = newValue; }
        public object OldValue { get; }
        public object NewValue { get; set; }
    }
    public delegate void ChangingEventHandler(object sender, ChangingEventArgs e);

    public class ButtonPressedEventArgs : EventArgs
    {
        public ButtonPressedEventArgs(EditorButton button) { Button = button; }
        public EditorButton Button { get; }
    }
    public delegate void ButtonPressedEventHandler(object sender, ButtonPressedEventArgs e);

    public class CloseUpEventArgs : EventArgs
    {
        public CloseUpEventArgs(object value) { Value = value; }
        public object Value { get; set; }
        public bool AcceptValue { get; set; } = true;
        public PopupCloseMode CloseMode { get; set; }
    }
    public delegate void CloseUpEventHandler(object sender, CloseUpEventArgs e);

    public class ClosedEventArgs : EventArgs
    {
        public ClosedEventArgs(PopupCloseMode closeMode) { CloseMode = closeMode; }
        public PopupCloseMode CloseMode { get; }
    }
    public delegate void ClosedEventHandler(object sender, ClosedEventArgs e);

    public class ConvertEditValueEventArgs : EventArgs
    {
        public ConvertEditValueEventArgs(object value) { Value = value; }
        public object Value { get; set; }
        public bool Handled { get; set; }
    }
    public delegate void ConvertEditValueEventHandler(object sender, ConvertEditValueEventArgs e);

    public class CustomDisplayTextEventArgs : EventArgs
    {
        public CustomDisplayTextEventArgs(object value, string displayText) { Value = value; DisplayText = displayText; }
        public object Value { get; }
        public string DisplayText { get; set; }
    }
    public delegate void CustomDisplayTextEventHandler(object sender, CustomDisplayTextEventArgs e);

    public class ProcessNewValueEventArgs : EventArgs
    {
        public ProcessNewValueEventArgs(object displayValue) { DisplayValue = displayValue; }
        public object DisplayValue { get; set; }
        public bool Handled { get; set; }
    }
    public delegate void ProcessNewValueEventHandler(object sender, ProcessNewValueEventArgs e);

    public class OpenLinkEventArgs : EventArgs
    {
        public OpenLinkEventArgs(object editValue) { EditValue = editValue; }
        public object EditValue { get; set; }
        public bool Handled { get; set; }
    }
    public delegate void OpenLinkEventHandler(object sender, OpenLinkEventArgs e);

    public class BeforeShowMenuEventArgs : EventArgs
    {
        public BeforeShowMenuEventArgs(DevExpress.Utils.Menu.DXPopupMenu menu, Point location) { Menu = menu; Location = location; }
        public DevExpress.Utils.Menu.DXPopupMenu Menu { get; }
        public Point Location { get; }
        public bool RestoreMenu { get; set; }
    }
}

namespace DevExpress.XtraEditors.Mask
{
    public enum MaskType { None, DateTime, DateTimeAdvancingCaret, Numeric, RegEx, Regular, Simple, Custom }

    public class MaskProperties
    {
        public MaskType MaskType { get; set; }
        public string EditMask { get; set; } = "";
        public bool UseMaskAsDisplayFormat { get; set; }
        public bool IgnoreMaskBlank { get; set; } = true;
        public bool ShowPlaceHolders { get; set; } = true;
        public char PlaceHolder { get; set; } = '_';
        public bool SaveLiteral { get; set; } = true;
        public bool BeepOnError { get; set; }
        public DevExpress.XtraEditors.Mask.AutoCompleteType AutoComplete { get; set; }
    }

    public enum AutoCompleteType { Default, None, Strong, Optimistic }
}

namespace DevExpress.XtraEditors.Events
{
    public class PopupMenuShowingEventArgs : CancelEventArgs
    {
        public PopupMenuShowingEventArgs(DevExpress.Utils.Menu.DXPopupMenu menu, Point point) { PopupMenu = menu; Point = point; }
        public DevExpress.Utils.Menu.DXPopupMenu PopupMenu { get; }
        public Point Point { get; }
        public bool RestoreMenu { get; set; }
    }
    public delegate void PopupMenuShowingEventHandler(object sender, PopupMenuShowingEventArgs e);
}

namespace DevExpress.XtraEditors.ImageEditor
{
    public enum PictureStoreMode { Default, Image, ByteArray }

    public partial class ImageEditorDialogClosedEventArgs : EventArgs
    {
        public ImageEditorDialogClosedEventArgs(DialogResult result, Image image) { DialogResult = result; Image = image; }
        public DialogResult DialogResult { get; }
        public Image Image { get; }
    }
    public delegate void ImageEditorDialogClosedEventHandler(object sender, ImageEditorDialogClosedEventArgs e);
}

namespace DevExpress.XtraEditors.ButtonPanel
{
    public class BaseButtonCollection : List<object> { }
}
