// Stand-in for DevExpress.XtraRichEdit.API.Native (the rich-text document model): the document is
// its plain text; it has one section (page size and margins in document units, 1/300 inch) and no
// images. Text is inserted and appended at character positions.
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.Text;
using DevExpress.XtraPrinting;

namespace DevExpress.XtraRichEdit.API.Native
{
    public class DocumentPosition
    {
        readonly int position;
        public DocumentPosition(int toInt) { position = toInt; }
        public int ToInt() => position;
    }

    public class DocumentRange
    {
        protected internal DocumentRange(int start, int length) { Start = new DocumentPosition(start); End = new DocumentPosition(start + length); Length = length; }
        public DocumentPosition Start { get; }
        public DocumentPosition End { get; }
        public int Length { get; }
    }

    public class SectionPage
    {
        public DXPaperKind PaperKind { get; set; } = DXPaperKind.A4;
        /// <summary>
        /// Any paper kind other than Letter gives the A4 size here (2480 by 3508 document units),
        /// and Width and Height cannot be set. In DevExpress they follow each paper kind and can
        /// also be set directly.
        /// </summary>
        public float Width => PaperKind == DXPaperKind.Letter ? 2550f : 2480f;
        public float Height => PaperKind == DXPaperKind.Letter ? 3300f : 3508f;
    }

    public class SectionMargins
    {
        public float Left { get; set; } = 300f;
        public float Right { get; set; } = 300f;
        public float Top { get; set; } = 300f;
        public float Bottom { get; set; } = 300f;
    }

    public class Section
    {
        public SectionPage Page { get; } = new SectionPage();
        public SectionMargins Margins { get; } = new SectionMargins();
    }

    public class SectionCollection : List<Section>
    {
    }

    public class DocumentImage
    {
        public SizeF OriginalSize { get; set; }
        public float ScaleX { get; set; } = 1f;
        public float ScaleY { get; set; } = 1f;
    }

    public class DocumentImageCollection : List<DocumentImage>
    {
    }

    public partial class Document
    {
        internal readonly StringBuilder Content = new StringBuilder();

        public Document() { Sections.Add(new Section()); }

        public SectionCollection Sections { get; } = new SectionCollection();
        public DocumentImageCollection Images { get; } = new DocumentImageCollection();
        public DocumentRange Range => new DocumentRange(0, Content.Length);
        public string Text => Content.ToString();

        public DocumentRange InsertText(DocumentPosition pos, string text)
        {
            Content.Insert(pos.ToInt(), text ?? "");
            return new DocumentRange(pos.ToInt(), (text ?? "").Length);
        }

        public DocumentRange AppendText(string text)
        {
            int start = Content.Length;
            Content.Append(text ?? "");
            return new DocumentRange(start, (text ?? "").Length);
        }

        internal void SetText(string text) { Content.Clear().Append(text ?? ""); }
    }
}
