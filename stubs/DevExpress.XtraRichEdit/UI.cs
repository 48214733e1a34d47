// Stand-in for DevExpress.XtraRichEdit.UI (the rich edit control's ribbon pages, groups and items): ribbon
// pages and groups of the ribbon stand-in; the items are bar buttons that do nothing of their own.
using DevExpress.XtraBars;
using DevExpress.XtraBars.Ribbon;

namespace DevExpress.XtraRichEdit.UI
{
    public class FileRibbonPage : RibbonPage { }
    public class HomeRibbonPage : RibbonPage { }
    public class InsertRibbonPage : RibbonPage { }
    public class PageLayoutRibbonPage : RibbonPage { }
    public class ReferencesRibbonPage : RibbonPage { }
    public class ReviewRibbonPage : RibbonPage { }
    public class ViewRibbonPage : RibbonPage { }
    public class CaptionsRibbonPageGroup : RibbonPageGroup { }
    public class ClipboardRibbonPageGroup : RibbonPageGroup { }
    public class CommonRibbonPageGroup : RibbonPageGroup { }
    public class DocumentProofingRibbonPageGroup : RibbonPageGroup { }
    public class DocumentViewsRibbonPageGroup : RibbonPageGroup { }
    public class EditingRibbonPageGroup : RibbonPageGroup { }
    public class FontRibbonPageGroup : RibbonPageGroup { }
    public class HeaderFooterRibbonPageGroup : RibbonPageGroup { }
    public class IllustrationsRibbonPageGroup : RibbonPageGroup { }
    public class InfoRibbonPageGroup : RibbonPageGroup { }
    public class LinksRibbonPageGroup : RibbonPageGroup { }
    public class PageBackgroundRibbonPageGroup : RibbonPageGroup { }
    public class PageSetupRibbonPageGroup : RibbonPageGroup { }
    public class PagesRibbonPageGroup : RibbonPageGroup { }
    public class ParagraphRibbonPageGroup : RibbonPageGroup { }
    public class ShowRibbonPageGroup : RibbonPageGroup { }
    public class StylesRibbonPageGroup : RibbonPageGroup { }
    public class SymbolsRibbonPageGroup : RibbonPageGroup { }
    public class TableOfContentsRibbonPageGroup : RibbonPageGroup { }
    public class TablesRibbonPageGroup : RibbonPageGroup { }
    public class TextRibbonPageGroup : RibbonPageGroup { }
    public class ZoomRibbonPageGroup : RibbonPageGroup { }
    public class ChangeHyphenationOptionsItem : BarSubItem { }
    public class SetHyphenateDocumentAutomaticItem : BarCheckItem { }
    public class SetHyphenateDocumentNoneItem : BarCheckItem { }
    public class ShowHyphenationOptionsFormItem : BarButtonItem { }
}

namespace DevExpress.XtraRichEdit.Services { internal class NamespaceMarker { } }
namespace DevExpress.XtraRichEdit.Commands { internal class NamespaceMarker { } }
namespace DevExpress.XtraRichEdit.Model { internal class NamespaceMarker { } }
namespace DevExpress.XtraRichEdit.Export { internal class NamespaceMarker { } }
namespace DevExpress.RichEdit.Export { internal class NamespaceMarker { } }
namespace DevExpress.Office.Printing { internal class NamespaceMarker { } }
namespace DevExpress.Office.Services { internal class NamespaceMarker { } }

namespace DevExpress.Office.Utils
{
    /// <summary>Unit conversions of documents: a document unit is 1/300 inch.</summary>
    public static class Units
    {
        public static float InchesToDocumentsF(float value) => value * 300f;
        public static float DocumentsToInchesF(float value) => value / 300f;
    }
}
