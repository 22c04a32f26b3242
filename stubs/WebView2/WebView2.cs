// Stand-in for Microsoft.Web.WebView2 (a Windows-only browser engine, not served): a read-only text box that shows the text of the local page it is asked to open.
using System;
using System.IO;
using System.Net;
using System.Text.RegularExpressions;
using System.Threading.Tasks;
using System.Windows.Forms;
using Microsoft.Web.WebView2.Core;

namespace Microsoft.Web.WebView2.WinForms
{
    public partial class WebView2 : TextBox
    {
        public WebView2()
        {
            Multiline = true;
            ReadOnly = true;
            ScrollBars = ScrollBars.Vertical;
        }

        public CoreWebView2 CoreWebView2 { get; private set; }

        /// <summary>
        /// Ignores the environment and finishes at once, where the real call starts the browser
        /// runtime with it.
        /// </summary>
        public Task EnsureCoreWebView2Async(CoreWebView2Environment environment = null)
        {
            if (CoreWebView2 == null) CoreWebView2 = new CoreWebView2(this);
            return Task.CompletedTask;
        }
    }
}

namespace Microsoft.Web.WebView2.Core
{
    public partial class CoreWebView2Environment
    {
        public static Task<CoreWebView2Environment> CreateAsync(string browserExecutableFolder = null, string userDataFolder = null, object options = null)
            => Task.FromResult(new CoreWebView2Environment());
    }

    public partial class CoreWebView2
    {
        private readonly TextBox view;

        internal CoreWebView2(TextBox view) { this.view = view; }

        /// <summary>
        /// Only existing local files are opened, as stripped text; any other URI is shown as its
        /// own text rather than loaded.
        /// </summary>
        public void Navigate(string uri)
        {
            string path = uri;
            if (uri.StartsWith("file:", StringComparison.OrdinalIgnoreCase))
            {
                path = Uri.UnescapeDataString(uri.Substring(5).TrimStart('/', '\\'));
                if (Path.DirectorySeparatorChar == '/') path = "/" + path;
            }
            if (!File.Exists(path)) { view.Text = uri; return; }
            string html = File.ReadAllText(path);
            html = Regex.Replace(html, @"<(script|style|head)\b.*?</\1\s*>", "", RegexOptions.Singleline | RegexOptions.IgnoreCase);
            html = Regex.Replace(html, @"<(br|/p|/div|/tr|/li|/h[1-6]|/table)\b[^>]*>", "\n", RegexOptions.IgnoreCase);
            html = Regex.Replace(html, @"<[^>]*>", " ");
            html = WebUtility.HtmlDecode(html);
            var lines = Regex.Split(html, @"\s*\n\s*");
            view.Text = Regex.Replace(string.Join(Environment.NewLine, Array.FindAll(lines, l => l.Trim().Length > 0)), @"[ \t]+", " ").Trim();
        }
    }

    public partial class WebView2RuntimeNotFoundException : Exception
    {
    }
}
