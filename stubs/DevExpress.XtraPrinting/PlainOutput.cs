// Part of the stand-in for DevExpress.XtraPrinting (a renderer, not rebuilt): the plain output that
// the report and rich-text stand-ins write. A document is a title and lines of text; it is written
// as a PDF (PDFsharp, one built-in font, no layout), as HTML or as RTF, and text is read back out of
// RTF and HTML.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;
using System.Text.RegularExpressions;
using PdfSharp.Pdf;

namespace DevExpress.XtraPrinting
{
    public static class PlainOutput
    {
        const int LinesPerPage = 56;
        const int CharsPerLine = 95;
        static readonly Encoding Ansi = Encoding.GetEncoding(1252);

        /// <summary>Writes the lines to a PDF with the options' document information.</summary>
        public static void WritePdf(Stream stream, string title, IEnumerable<string> lines, PdfExportOptions options = null)
        {
            // Only the document information is read from the options; their PdfACompatibility and
            // ImageQuality are ignored here, whereas DevExpress's PDF export writes a PDF/A file
            // when PdfACompatibility asks for one.
            var info = options?.DocumentOptions;
            var doc = new PdfDocument();
            doc.Info.Title = info?.Title ?? title ?? "";
            if (info?.Author != null) doc.Info.Author = info.Author;
            if (info?.Subject != null) doc.Info.Subject = info.Subject;
            if (info?.Keywords != null) doc.Info.Keywords = info.Keywords;
            if (info?.Application != null) doc.Info.Creator = info.Application;

            var font = new PdfDictionary(doc);
            font.Elements.SetName("/Type", "/Font");
            font.Elements.SetName("/Subtype", "/Type1");
            font.Elements.SetName("/BaseFont", "/Helvetica");
            font.Elements.SetName("/Encoding", "/WinAnsiEncoding");
            doc.Internals.AddObject(font);

            var wrapped = Wrap(lines).ToList();
            for (int start = 0; start == 0 || start < wrapped.Count; start += LinesPerPage)
            {
                var page = doc.AddPage();
                var fonts = new PdfDictionary(doc);
                fonts.Elements["/F1"] = font.Reference;
                page.Resources.Elements["/Font"] = fonts;
                var text = new StringBuilder("BT /F1 10 Tf 13 TL 50 790 Td\n");
                foreach (var line in wrapped.Skip(start).Take(LinesPerPage))
                    text.Append('(').Append(line.Replace("\\", "\\\\").Replace("(", "\\(").Replace(")", "\\)")).Append(") Tj T*\n");
                text.Append("ET\n");
                page.Contents.AppendContent().CreateStream(Ansi.GetBytes(text.ToString()));
            }
            doc.Save(stream, false);
        }

        public static void WritePdf(string path, string title, IEnumerable<string> lines, PdfExportOptions options = null)
        {
            using (var stream = File.Create(path)) WritePdf(stream, title, lines, options);
        }

        static IEnumerable<string> Wrap(IEnumerable<string> lines)
        {
            foreach (var line in lines.SelectMany(l => (l ?? "").Replace("\r\n", "\n").Split('\n')))
            {
                var rest = line.Replace("\t", "    ");
                do
                {
                    yield return rest.Length > CharsPerLine ? rest.Substring(0, CharsPerLine) : rest;
                    rest = rest.Length > CharsPerLine ? rest.Substring(CharsPerLine) : "";
                } while (rest.Length > 0);
            }
        }

        public static string ToHtml(string title, IEnumerable<string> lines)
        {
            var html = new StringBuilder("<!DOCTYPE html>\r\n<html><head><meta charset=\"utf-8\"><title>")
                .Append(WebUtility.HtmlEncode(title ?? "")).Append("</title></head><body>\r\n");
            foreach (var line in lines)
                html.Append("<p>").Append(WebUtility.HtmlEncode(line ?? "").Replace("\n", "<br>")).Append("</p>\r\n");
            return html.Append("</body></html>\r\n").ToString();
        }

        public static string ToRtf(IEnumerable<string> lines)
        {
            var rtf = new StringBuilder(@"{\rtf1\ansi\ansicpg1252\deff0{\fonttbl{\f0 Arial;}}\f0\fs20 ");
            bool first = true;
            foreach (var line in lines.SelectMany(l => (l ?? "").Replace("\r\n", "\n").Split('\n')))
            {
                if (!first) rtf.Append(@"\par ");
                first = false;
                foreach (char c in line)
                {
                    if (c == '\\' || c == '{' || c == '}') rtf.Append('\\').Append(c);
                    else if (c == '\t') rtf.Append(@"\tab ");
                    else if (c > 127) rtf.Append(@"\u").Append((int)(short)c).Append('?');
                    else rtf.Append(c);
                }
            }
            return rtf.Append('}').ToString();
        }

        /// <summary>The text of an RTF document: paragraphs as lines, the tables of fonts, colours and styles left out; with
        /// fieldCodes each field as its code in braces ({ MERGEFIELD Name }) in place of its result.</summary>
        public static string RtfToText(string rtf, bool fieldCodes = false)
        {
            if (string.IsNullOrEmpty(rtf) || !rtf.TrimStart().StartsWith("{\\rtf")) return rtf ?? "";
            var text = new StringBuilder();
            var skip = new Stack<bool>();
            var fields = new Stack<int>();
            bool skipping = false;
            int ucSkip = 0;
            for (int i = 0; i < rtf.Length; i++)
            {
                char c = rtf[i];
                if (c == '{') { skip.Push(skipping); continue; }
                if (c == '}')
                {
                    if (fields.Count > 0 && fields.Peek() == skip.Count) { fields.Pop(); text.Append('}'); }
                    skipping = skip.Count > 0 && skip.Pop();
                    continue;
                }
                if (c == '\r' || c == '\n') continue;
                if (c != '\\')
                {
                    if (ucSkip > 0) ucSkip--;
                    else if (!skipping) text.Append(c);
                    continue;
                }
                if (++i >= rtf.Length) break;
                c = rtf[i];
                if (c == '\\' || c == '{' || c == '}') { if (!skipping) text.Append(c); continue; }
                if (c == '*')
                {
                    if (fieldCodes && !skipping && string.CompareOrdinal(rtf, i + 1, "\\fldinst", 0, 8) == 0) { fields.Push(skip.Count); text.Append('{'); }
                    else skipping = true;
                    continue;
                }
                if (c == '\'')
                {
                    if (i + 2 < rtf.Length && !skipping && ucSkip == 0)
                        text.Append(Ansi.GetString(new[] { Convert.ToByte(rtf.Substring(i + 1, 2), 16) }));
                    else if (ucSkip > 0) ucSkip--;
                    i += 2;
                    continue;
                }
                var word = Regex.Match(rtf.Substring(i), @"^([a-zA-Z]+)(-?\d+)? ?");
                if (!word.Success) continue;
                i += word.Length - 1;
                switch (word.Groups[1].Value)
                {
                    case "par": case "line": case "row": if (!skipping) text.Append("\r\n"); break;
                    case "tab": case "cell": if (!skipping) text.Append('\t'); break;
                    case "u":
                        if (!skipping) text.Append((char)(ushort)short.Parse(word.Groups[2].Value));
                        ucSkip = 1;
                        break;
                    case "fldrslt": if (fieldCodes) skipping = true; break;
                    case "fonttbl": case "colortbl": case "stylesheet": case "info": case "pict": case "header": case "footer":
                        skipping = true;
                        break;
                }
            }
            return text.ToString();
        }

        /// <summary>The text of an HTML document: block ends and line breaks as line ends, tags left out.</summary>
        public static string HtmlToText(string html)
        {
            if (string.IsNullOrEmpty(html)) return "";
            var s = Regex.Replace(html, @"<(script|style|head)[^>]*>.*?</\1>", "", RegexOptions.Singleline | RegexOptions.IgnoreCase);
            s = Regex.Replace(s, @"\s+", " ");
            s = Regex.Replace(s, @"<br\s*/?>|</(p|div|tr|h\d|li)>", "\r\n", RegexOptions.IgnoreCase);
            s = Regex.Replace(s, @"</t[dh]>", "\t", RegexOptions.IgnoreCase);
            s = Regex.Replace(s, @"<[^>]*>", "");
            return string.Join("\r\n", WebUtility.HtmlDecode(s).Split(new[] { "\r\n" }, StringSplitOptions.None).Select(l => l.Trim())).Trim();
        }
    }
}
