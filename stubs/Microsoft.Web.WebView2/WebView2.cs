// Stand-in for the WebView2 browser control (Microsoft.Web.WebView2.WinForms/Core), a browser engine that
// can't be had here: no page is rendered. The control shows, as plain text, the page it was given as a
// string, or the text of the local file (or the address) it navigates to; navigation raises
// NavigationStarting, whose handler may cancel it. Scripts don't run.
using System;
using System.IO;
using System.Text.RegularExpressions;
using System.Threading.Tasks;
using System.Windows.Forms;

namespace Microsoft.Web.WebView2.Core
{
    public class CoreWebView2NavigationStartingEventArgs : EventArgs
    {
        public CoreWebView2NavigationStartingEventArgs(string uri) { Uri = uri; }
        public string Uri { get; }
        public bool Cancel { get; set; }
    }

    public class CoreWebView2NewWindowRequestedEventArgs : EventArgs
    {
        public CoreWebView2NewWindowRequestedEventArgs(string uri) { Uri = uri; }
        public string Uri { get; }
        public bool Handled { get; set; }
    }

    public class CoreWebView2Environment
    {
        public string UserDataFolder { get; private set; }

        public static Task<CoreWebView2Environment> CreateAsync(string browserExecutableFolder = null, string userDataFolder = null, object options = null)
            => Task.FromResult(new CoreWebView2Environment { UserDataFolder = userDataFolder });
    }

    /// <summary>The browser behind a WebView2 control.</summary>
    public class CoreWebView2
    {
        readonly Func<string, bool> navigate;

        internal CoreWebView2(Func<string, bool> navigate) { this.navigate = navigate; }

        public string Source { get; internal set; } = "about:blank";
        public string DocumentTitle { get; internal set; } = "";

        public event EventHandler<CoreWebView2NewWindowRequestedEventArgs> NewWindowRequested;

        public void Navigate(string uri) => navigate(uri);

        /// <summary>Scripts don't run here: the result is JSON null.</summary>
        public Task<string> ExecuteScriptAsync(string javaScript) => Task.FromResult("null");

        /// <summary>A link that asks for a new window: the handler may take it (Handled).</summary>
        public bool RequestNewWindow(string uri)
        {
            var e = new CoreWebView2NewWindowRequestedEventArgs(uri);
            NewWindowRequested?.Invoke(this, e);
            return e.Handled;
        }
    }
}

namespace Microsoft.Web.WebView2.WinForms
{
    using Microsoft.Web.WebView2.Core;

    public class WebView2 : Control, System.ComponentModel.ISupportInitialize
    {
        readonly TextBox view = new TextBox { Multiline = true, ReadOnly = true, ScrollBars = ScrollBars.Both, Dock = DockStyle.Fill };
        Uri source;

        public WebView2() { Controls.Add(view); }

        public CoreWebView2 CoreWebView2 { get; private set; }

        public event EventHandler<CoreWebView2NavigationStartingEventArgs> NavigationStarting;

        public Task EnsureCoreWebView2Async(CoreWebView2Environment environment = null)
        {
            if (CoreWebView2 == null) CoreWebView2 = new CoreWebView2(Go);
            return Task.CompletedTask;
        }

        /// <summary>The address shown; setting it navigates there.</summary>
        public Uri Source
        {
            get => source;
            set { if (value != null) Go(value.AbsoluteUri); }
        }

        /// <summary>Shows a page given as HTML: its text without tags.</summary>
        public void NavigateToString(string htmlContent)
        {
            EnsureCoreWebView2Async();
            view.Text = PlainText(htmlContent);
            CoreWebView2.Source = "about:blank";
        }

        /// <summary>Navigates unless a NavigationStarting handler cancels; a local file shows its text.</summary>
        bool Go(string uri)
        {
            EnsureCoreWebView2Async();
            var e = new CoreWebView2NavigationStartingEventArgs(uri);
            NavigationStarting?.Invoke(this, e);
            if (e.Cancel) return false;
            source = new Uri(uri);
            CoreWebView2.Source = uri;
            CoreWebView2.DocumentTitle = source.IsFile ? Path.GetFileName(source.LocalPath) : source.Host;
            string text = uri;
            if (source.IsFile && File.Exists(source.LocalPath))
            {
                try { text = File.ReadAllText(source.LocalPath); } catch (IOException) { }
                if (Regex.IsMatch(Path.GetExtension(source.LocalPath), @"^\.html?$", RegexOptions.IgnoreCase)) text = PlainText(text);
            }
            view.Text = text;
            return true;
        }

        static string PlainText(string html)
            => System.Net.WebUtility.HtmlDecode(Regex.Replace(Regex.Replace(html ?? "", @"<(script|style)[^>]*>.*?</\1>", "", RegexOptions.Singleline | RegexOptions.IgnoreCase), "<[^>]+>", ""));

        public void BeginInit() { }
        public void EndInit() { }
    }
}
