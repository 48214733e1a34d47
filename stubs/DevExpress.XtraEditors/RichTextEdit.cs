// Stand-in for DevExpress.XtraEditors, the members 013 (Postbuch) calls: the rich text editor (a read-only
// Windows Forms rich text box showing RTF or plain text) with its settings, view info and painter, the
// registration of a user-made editor, and the wait form's progress panel (caption over description).
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraEditors
{
    /// <summary>Shows RTF (or plain text) read-only.</summary>
    public class RichTextEdit : BaseEdit
    {
        protected override Control CreateInner() => new RichTextBox { ReadOnly = true, BorderStyle = System.Windows.Forms.BorderStyle.None };
        /// <summary>The settings of the editor registered under this editor's type name (a user-made one), else the plain ones.</summary>
        protected override RepositoryItem CreateRepositoryItem()
        {
            var info = Registrator.EditorRegistrationInfo.Default.Editors.FirstOrDefault(x => x.Name == EditorTypeName);
            return info != null && typeof(RepositoryItemRichTextEdit).IsAssignableFrom(info.PropertiesType)
                ? (RepositoryItem)Activator.CreateInstance(info.PropertiesType) : new RepositoryItemRichTextEdit();
        }

        protected override void ShowValue()
        {
            var box = (RichTextBox)Inner;
            var text = EditValue as string ?? Convert.ToString(EditValue);
            if (text.StartsWith(@"{\rtf")) box.Rtf = text; else box.Text = text;
        }
    }
}

namespace DevExpress.XtraEditors.Repository
{
    public partial class RepositoryItemRichTextEdit
    {
        public bool ShowCaretInReadOnly { get; set; } = true;
        public RichTextEditScrollbarOptions OptionsHorizontalScrollbar { get; } = new RichTextEditScrollbarOptions();
    }

    /// <summary>Scroll bar settings; Visibility takes XtraRichEdit's RichEditScrollbarVisibility (an assembly above this one).</summary>
    public class RichTextEditScrollbarOptions
    {
        public Enum Visibility { get; set; }
    }
}

namespace DevExpress.XtraEditors.ViewInfo
{
    /// <summary>What a rich text cell shows: its editor's value as text.</summary>
    public class RichTextEditViewInfo
    {
        public RichTextEditViewInfo(RepositoryItem item) { Item = item; Viewer = (BaseEdit)item.CreateEditor(); }
        public RepositoryItem Item { get; }
        public BaseEdit Viewer { get; }
        public virtual string DisplayText => Item.GetDisplayText(Viewer.EditValue);
    }
}

namespace DevExpress.XtraEditors.Drawing
{
    public class RichTextEditPainter { }
}

namespace DevExpress.XtraEditors.Registrator
{
    /// <summary>Names the shared method that registers a user-made repository item.</summary>
    [AttributeUsage(AttributeTargets.Class)]
    public class UserRepositoryItemAttribute : Attribute
    {
        public UserRepositoryItemAttribute(string registerMethodName) { RegisterMethodName = registerMethodName; }
        public string RegisterMethodName { get; }
    }

    public class EditorClassInfo
    {
        public EditorClassInfo(string name, Type editorType, Type propertiesType, Type viewInfoType, object painter, bool designTimeVisible, Image image)
        { Name = name; EditorType = editorType; PropertiesType = propertiesType; ViewInfoType = viewInfoType; Painter = painter; Image = image; }
        public string Name { get; }
        public Type EditorType { get; }
        public Type PropertiesType { get; }
        public Type ViewInfoType { get; }
        public object Painter { get; }
        public Image Image { get; }
    }

    /// <summary>The editors known by name.</summary>
    public class EditorRegistrationInfo
    {
        public static EditorRegistrationInfo Default { get; } = new EditorRegistrationInfo();
        public List<EditorClassInfo> Editors { get; } = new List<EditorClassInfo>();
    }
}

namespace DevExpress.XtraWaitForm
{
    /// <summary>A caption over a description.</summary>
    public class ProgressPanel : UserControl
    {
        readonly Label caption = new Label { Dock = DockStyle.Top, Font = new Font(SystemFonts.DefaultFont, FontStyle.Bold), Height = 24 };
        readonly Label description = new Label { Dock = DockStyle.Fill };
        public ProgressPanel() { Controls.Add(description); Controls.Add(caption); }
        public string Caption { get => caption.Text; set => caption.Text = value; }
        public string Description { get => description.Text; set => description.Text = value; }
    }
}

namespace DevExpress.XtraEditors.Controls
{
    public enum PictureSizeMode { Clip, Stretch, Zoom, Squeeze, StretchHorizontal, StretchVertical }
}

namespace DevExpress.XtraEditors.Repository
{
    public partial class RepositoryItemPictureEdit
    {
        public DevExpress.Utils.DefaultBoolean ShowZoomSubMenu { get; set; }
    }

    public partial class RepositoryItemComboBox
    {
        public bool ImmediatePopup { get; set; }
    }

    public partial class RepositoryItemDateEdit
    {
        /// <summary>The mask of the typed date (Mask.EditMask).</summary>
        public string EditMask { get => Mask.EditMask; set => Mask.EditMask = value; }
    }
}

namespace DevExpress.XtraEditors
{
    public enum WindowsFormsFontBehavior { Default, UseTahoma, UseSegoeUI, UseWindowsFont, UseControlFont, UseTrueTypeFontMetrics }

    public static partial class WindowsFormsSettings
    {
        public static DevExpress.Utils.DefaultBoolean AllowPixelScrolling { get; set; }
        public static WindowsFormsFontBehavior FontBehavior { get; set; }
        public static DevExpress.Utils.DefaultBoolean AllowAutoFilterConditionChange { get; set; }
    }

    public static partial class XtraMessageBox
    {
        /// <summary>Whether the box takes the application's skin; a Windows Forms message box has none.</summary>
        public static bool AllowCustomLookAndFeel { get; set; }
        public static DialogResult Show(string text, string caption, MessageBoxButtons buttons) => MessageBox.Show(text, caption, buttons);
    }

}
