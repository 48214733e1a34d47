// Stand-in for DevExpress.XtraRichEdit's view and option settings of the rich-text editor (set by
// 013's designer files): plain settings that the stand-in control keeps.
namespace DevExpress.XtraRichEdit
{
    public enum RichEditViewType { PrintLayout, Draft, Simple }

    public enum DocumentCapability { Default, Disabled, Enabled, Hidden }

    public enum RichEditRulerVisibility { Auto, Visible, Hidden }

    public enum RichEditScrollbarVisibility { Auto, Visible, Hidden }

    public class BehaviorOptions
    {
        public DocumentCapability OfficeScrolling { get; set; }
        public DocumentCapability Zooming { get; set; }
    }

    public class FieldOptions
    {
        public bool UseCurrentCultureDateTimeFormat { get; set; } = true;
    }

    public class RulerOptions
    {
        public RichEditRulerVisibility Visibility { get; set; }
    }

    public class ScrollbarOptions
    {
        public RichEditScrollbarVisibility Visibility { get; set; }
    }

    public class ImportOptions
    {
        public DocumentFormat FallbackFormat { get; set; } = DocumentFormat.PlainText;
    }

    public class MailMergeOptions
    {
        public bool KeepLastParagraph { get; set; } = true;
    }

    public class RichEditControlOptions
    {
        public BehaviorOptions Behavior { get; } = new BehaviorOptions();
        public FieldOptions Fields { get; } = new FieldOptions();
        public RulerOptions HorizontalRuler { get; } = new RulerOptions();
        public RulerOptions VerticalRuler { get; } = new RulerOptions();
        public ScrollbarOptions HorizontalScrollbar { get; } = new ScrollbarOptions();
        public ScrollbarOptions VerticalScrollbar { get; } = new ScrollbarOptions();
        public ImportOptions Import { get; } = new ImportOptions();
        public MailMergeOptions MailMerge { get; } = new MailMergeOptions();
    }
}

namespace DevExpress.XtraRichEdit
{
    public partial class RichEditView
    {
        /// <summary>
        /// The zoom factor is only stored here and does not rescale the text box, whereas setting
        /// it in DevExpress zooms the shown document.
        /// </summary>
        public float ZoomFactor { get; set; } = 1f;
    }

    public class PrintLayoutView : RichEditView
    {
        public bool AllowDisplayLineNumbers { get; set; }
    }

    public partial class SimpleView : RichEditView
    {
    }

    public class RichEditViewRepository
    {
        public PrintLayoutView PrintLayoutView { get; } = new PrintLayoutView();
        public SimpleView SimpleView { get; } = new SimpleView();
    }

    /// <summary>Asked for when a protected file is loaded; the stand-in reads no protected files, so it is not raised.</summary>
    public class EncryptedFilePasswordRequestedEventArgs : System.ComponentModel.HandledEventArgs
    {
    }

    public class EncryptedFilePasswordCheckFailedEventArgs : System.ComponentModel.HandledEventArgs
    {
    }
}
