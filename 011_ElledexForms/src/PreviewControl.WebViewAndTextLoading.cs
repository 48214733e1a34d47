/*
 * Chooses the viewer for a preview, loads content into it, and limits where the embedded browser
 * may navigate. LoadFileInRichEditAsync shows .docx files in the rich-text editor and sends every
 * other type, or a .docx that fails to load, to the WebView2 browser. The browser core is created
 * on first use. The navigation handlers cancel non-https and download.aspx targets and open
 * new-window requests in the same view. The plain-text and HTML loaders switch the editor to a
 * word-wrapped simple view.
 */
using PGK.Extensions;
using System;
using System.Diagnostics;
using System.IO;
using System.Threading.Tasks;
using DevExpress.XtraEditors;
using DevExpress.XtraRichEdit;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Microsoft.Web.WebView2.Core;
using Microsoft.Web.WebView2.WinForms;
using PostSharp.Patterns.Diagnostics;
using Elledex.Core;

namespace Elledex.Forms
{
    public partial class PreviewControl : XtraUserControl
    {
        private void WebView21_NavigationStarting(object sender, CoreWebView2NavigationStartingEventArgs e)
        {
            try
            {
                string url = e.Uri;
                if (!System.Text.RegularExpressions.Regex.Match(url, @"\A(ms[^:]+:ofe\|u\|){0,1}https").Success)
                {
                    // Backslashes are escaped first so the backslashes added by later replacements
                    // are not doubled. Quotes and line breaks are escaped so the URL cannot end
                    // the JavaScript string literal.
                    string safeUrl = url.Replace("\\", "\\\\").Replace("'", "\\'").Replace("\r", "\\r").Replace("\n", "\\n");
                    WebView21.CoreWebView2.ExecuteScriptAsync($"alert('{safeUrl} ist nicht sicher, versuchen Sie einen https-Link')");
                    e.Cancel = true;
                }
                else if (url.ToLower().Contains("download.aspx"))
                    e.Cancel = true;
            }
            catch (Exception ex)
            {
                ex.SaveIfDebugmodus();
            }
        }

        private void webViewCore_NewWindowRequested(object sender, CoreWebView2NewWindowRequestedEventArgs e)
        {
            // Marking the request handled suppresses the separate window, and the target loads in
            // this view instead.
            e.Handled = true;
            WebView21.CoreWebView2.Navigate(e.Uri);
        }

        private async Task LoadFileInRichEditAsync(string filePath)
        {
            // The null-conditional keeps a null path from throwing here; a null extension matches
            // no case and falls through to the browser.
            var ext = Path.GetExtension(filePath)?.ToLowerInvariant();
            if (ext == ".docx")
            {
                try
                {
                    var format = DocumentFormat.OpenXml;
                    // Reads the file off the UI thread; the await resumes on the UI context
                    // before the control loads it.
                    var bytes = await Task.Run(() => File.ReadAllBytes(filePath));
                    using (var stream = new MemoryStream(bytes))
                        RichEditControl1.LoadDocument(stream, format);
                    ShowRichEdit();
                    return;
                }
                catch (Exception ex)
                {
                    // A failed .docx load is only traced, then the file is handed to the browser
                    // below.
                    Trace.TraceError($"RichEdit load failed for '{filePath}': {ex.Message}.");
                }
            }
            ShowWebView();

            // The browser environment is created only once, using a temp-folder user data
            // directory; later calls find CoreWebView2 already set and skip this.
            if (WebView21.CoreWebView2 == null)
            {
                var userData = Path.Combine(Path.GetTempPath(), "Elledex-WV2");
                var env = await CoreWebView2Environment.CreateAsync(null, userData);
                await WebView21.EnsureCoreWebView2Async(env);
                webViewCore = WebView21.CoreWebView2;
            }

          
            if (ext == ".xml")
            {
                try
                {
                    string xml = File.ReadAllText(filePath);
                    // HtmlEncode makes the XML display as text inside the pre block instead of
                    // being parsed, so "<a>" becomes "&lt;a&gt;".
                    WebView21.NavigateToString("<!DOCTYPE html><html><body><pre>" +
                                               System.Net.WebUtility.HtmlEncode(xml) +
                                               "</pre></body></html>");
                    // This runs only if reading and navigation succeed; on failure the previous
                    // path stays.
                    _currentFilePath = filePath;
                }
                catch (Exception ex)
                {
                    ex.SaveIfDebugmodus();
                }

                return;
            }
          
            WebView21.Source = new Uri(filePath);
            _currentFilePath = filePath;
        }

        public void LoadFromPlainText(string txt)
        {
            try
            {
                // A null argument clears the editor instead of throwing.
                RichEditControl1.Text = txt ?? "";
                // The view type must be Simple before the cast to SimpleView, or the cast would
                // not match.
                RichEditControl1.ActiveViewType = RichEditViewType.Simple;
                RichEditControl1.ActiveView.CastTo<SimpleView>().WordWrap = true;
              
                ShowRichEdit();
            }
            catch (Exception ex)
            {
            }
        }

        private void LoadFromHtml(string html)
        {
            try
            {
                // Any exception is swallowed before ShowRichEdit runs, so the viewer that was
                // visible before stays visible.
                RichEditControl1.ActiveViewType = RichEditViewType.Simple;
                RichEditControl1.ActiveView.CastTo<SimpleView>().WordWrap = true;
                RichEditControl1.HtmlText = html;
                ShowRichEdit();
            }
            catch (Exception ex)
            {
            }
        }
    }
}
