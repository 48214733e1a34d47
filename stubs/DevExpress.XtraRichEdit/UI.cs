// Stand-in for DevExpress.XtraRichEdit.UI (the rich edit control's ribbon pages, groups and items): ribbon
// pages and groups of the ribbon stand-in; the items are bar buttons that do nothing of their own. Also the
// Office parts the exporters use: unit conversion, the image URI provider, and HTML text of a document.
using System;
using System.Linq;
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

namespace DevExpress.Office.Utils
{
    /// <summary>Unit conversions of documents: a document unit is 1/300 inch.</summary>
    public static class Units
    {
        public static float InchesToDocumentsF(float value) => value * 300f;
        public static float DocumentsToInchesF(float value) => value / 300f;
    }
}

namespace DevExpress.Office.Services
{
    /// <summary>Gives the URI under which an exported document refers to an image.</summary>
    public interface IUriProvider
    {
        string CreateImageUri(string rootUri, DevExpress.Office.Utils.OfficeImage image, string relativeUri);
        string CreateCssUri(string rootUri, string styleText, string relativeUri);
    }
}

namespace DevExpress.Office.Utils
{
    /// <summary>An image of a document: the bitmap it holds.</summary>
    public class OfficeImage
    {
        public OfficeImage(System.Drawing.Image image) { NativeImage = image; }
        public System.Drawing.Image NativeImage { get; }
    }
}

namespace DevExpress.XtraRichEdit.API.Native
{
    public partial class Document
    {
        /// <summary>Replaces the whole text (for documents built on this one).</summary>
        protected void ReplaceText(string text) => SetText(text);
        /// <summary>The range's text as HTML paragraphs (images go through the URI provider; this plain document has none).</summary>
        public string GetHtmlText(DocumentRange range, DevExpress.Office.Services.IUriProvider provider)
        {
            var text = Content.ToString(range.Start.ToInt(), Math.Min(range.Length, Content.Length - range.Start.ToInt()));
            return "<html><body>" + string.Concat(text.Replace("\r\n", "\n").Split('\n').Select(l => "<p>" + System.Net.WebUtility.HtmlEncode(l) + "</p>")) + "</body></html>";
        }
    }
}

namespace DevExpress.XtraRichEdit
{
    public partial class RichEditControl
    {
        /// <summary>The view shown now (the simple view; the text box has no page layout).</summary>
        public RichEditView ActiveView => Views.SimpleView;
        public object SpellChecker { get; set; }
        public void CreateNewDocument() => Text = "";
    }
}
