// Part of the stand-in for DevExpress Snap: Word documents as the stand-in's text. A .docx/.dotx (read through the
// Open XML SDK) or an .rtf gives its paragraphs as lines, each field as its code in braces ({MERGEFIELD Name}), as
// the stand-in keeps fields; merged letters are written as a Word document, one page a letter.
extern alias OpenXml;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text;
using OpenXml::DocumentFormat.OpenXml;
using OpenXml::DocumentFormat.OpenXml.Packaging;
using OpenXml::DocumentFormat.OpenXml.Wordprocessing;
using DevExpress.XtraPrinting;

namespace DevExpress.Snap.Core.API
{
    internal static class WordFile
    {
        /// <summary>The text of a Word document (OpenXml or RTF, told by its first bytes); any other file as its text.</summary>
        public static string ReadText(string fileName)
        {
            if (!File.Exists(fileName)) return "";
            var head = new byte[5];
            using (var stream = File.OpenRead(fileName)) stream.Read(head, 0, head.Length);
            if (head[0] == 'P' && head[1] == 'K') return TextOfOpenXml(fileName);
            if (Encoding.ASCII.GetString(head) == "{\\rtf") return PlainOutput.RtfToText(File.ReadAllText(fileName, Encoding.GetEncoding(1252)), true);
            return File.ReadAllText(fileName);
        }

        static string TextOfOpenXml(string fileName)
        {
            using (var document = WordprocessingDocument.Open(fileName, false))
                return string.Join("\r\n", document.MainDocumentPart.Document.Body.Descendants<Paragraph>().Select(TextOf));
        }

        /// <summary>A paragraph's text; a field (simple, or begun, coded and ended by field characters) as its code, its shown result left out.</summary>
        static string TextOf(Paragraph paragraph)
        {
            var text = new StringBuilder();
            StringBuilder code = null;
            foreach (var element in paragraph.Descendants())
            {
                if (element is SimpleField simple) text.Append("{" + simple.Instruction?.Value + "}");
                else if (element.Ancestors<SimpleField>().Any()) continue;
                else if (element is FieldChar mark)
                {
                    if (mark.FieldCharType?.Value == FieldCharValues.Begin) code = new StringBuilder();
                    else if (mark.FieldCharType?.Value == FieldCharValues.End && code != null) { text.Append("{" + code + "}"); code = null; }
                }
                else if (element is FieldCode instruction) code?.Append(instruction.Text);
                else if (code != null) continue; // the field's shown result
                else if (element is Text t) text.Append(t.Text);
                else if (element is TabChar) text.Append('\t');
                else if (element is Break) text.Append("\r\n");
            }
            return text.ToString();
        }

        /// <summary>A Word document of the letters, each on a page of its own, a paragraph a line.</summary>
        public static void Write(Stream output, IEnumerable<string> letters)
        {
            var body = new Body();
            foreach (var letter in letters)
            {
                if (body.HasChildren) body.Append(new Paragraph(new Run(new Break { Type = BreakValues.Page })));
                foreach (var line in letter.Replace("\r\n", "\n").Split('\n'))
                    body.Append(new Paragraph(new Run(new Text(line) { Space = SpaceProcessingModeValues.Preserve })));
            }
            using (var document = WordprocessingDocument.Create(output, WordprocessingDocumentType.Document))
                document.AddMainDocumentPart().Document = new Document(body);
        }
    }
}
