/*
 * Turns a rich-text document into the HTML body of a mail item, serving as the URI provider that
 * the HTML export calls back into. Each embedded image is saved as a PNG in the temp folder and
 * attached to the mail with a content ID. The HTML then refers to that attachment through a "cid:"
 * URI.
 */
using System;
using System.Drawing.Imaging;
using System.IO;
using DevExpress.Office.Services;
using DevExpress.Office.Utils;
using DevExpress.Utils;
using DevExpress.XtraRichEdit.API.Native;
using Elledex.Core;
using Microsoft.VisualBasic;
using Redemption;
using StringExtensions = PGK.Extensions.StringExtensions;

namespace Elledex.Forms
{
    public class DocumentMailMessageExporter : IUriProvider
    {
        readonly Document document;
        readonly RDOMail mailItem;

        private int imageId;
        private string tempFiles;
        public DocumentMailMessageExporter(Document doc, RDOMail mailItem)
        {
            tempFiles = Path.GetTempPath();
            Guard.ArgumentNotNull(doc, "document");
            Guard.ArgumentNotNull(mailItem, "mailItem");
            this.document = doc;
            this.mailItem = mailItem;
        }

        public virtual void Export()
        {
            mailItem.BodyFormat = 2;
            // Passing this exporter makes GetHtmlText call CreateImageUri for images while it
            // builds the HTML.
            mailItem.HTMLBody = document.GetHtmlText(document.Range, this);
        }
        public string CreateCssUri(string rootUri, string styleText, string relativeUri)
        {
            return string.Empty;

        }

        public string CreateImageUri(string rootUri, OfficeImage image, string relativeUri)
        {
            // The counter comes before the timestamp, so names stay distinct within one export
            // even when taken in the same second.
            var filename = StringExtensions.FormatWith("image{0}.png", imageId + DateAndTime.Now.ToString("dd-MM-yyyy-HH-mm-ss"));
            imageId++;
            var fullpath = Path.Combine(tempFiles, filename);

            image.NativeImage.Save(fullpath, ImageFormat.Png);
            foreach (var att in mailItem.AddAndGetAttachments(new[] { fullpath }, true))
            {
                att[MAPITags.PR_ATTACH_MIME_TAG] = "image/png";
                att[MAPITags.PR_ATTACH_MIME_TAG_A] = "image/png";
                // The content ID equals the name in the returned "cid:" URI, which lets the HTML
                // resolve to this attachment.
                att[MAPITags.PR_ATTACH_CONTENT_ID] = filename;
                att[MAPITags.PR_ATTACH_FLAGS] = 4;
            }
            return "cid:" + filename;
        }
    }
}
