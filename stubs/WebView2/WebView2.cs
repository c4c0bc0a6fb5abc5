// Stands in for Microsoft.Web.WebView2 (the Edge-based browser control for WinForms), which can't run under Mono.
// A plain control that holds the HTML it is given and shows the page's text: one line per table row
// (cells separated by tabs) and the other text of the body. A right-click on a row line posts the same
// message the pages' own script posts ("RightClickRow:<row index>:<cell texts joined by tabs>").
// No script runs and no address is fetched.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Net;
using System.Text.RegularExpressions;
using System.Threading.Tasks;
using System.Windows.Forms;
using Microsoft.Web.WebView2.Core;

namespace Microsoft.Web.WebView2.Core
{
    public class CoreWebView2Environment
    {
        public string UserDataFolder { get; private set; }

        /// <summary>
        /// This call completes at once and keeps only the user data folder, ignoring the browser
        /// folder and the options. The real call starts a browser process and fails when no runtime
        /// is installed.
        /// </summary>
        public static Task<CoreWebView2Environment> CreateAsync(string browserExecutableFolder = null, string userDataFolder = null, object options = null)
        {
            return Task.FromResult(new CoreWebView2Environment { UserDataFolder = userDataFolder });
        }

        public CoreWebView2WebResourceResponse CreateWebResourceResponse(System.IO.Stream content, int statusCode, string reasonPhrase, string headers)
        {
            return new CoreWebView2WebResourceResponse { Content = content, StatusCode = statusCode, ReasonPhrase = reasonPhrase, Headers = headers };
        }
    }

    public enum CoreWebView2WebResourceContext { All, Document }

    public class CoreWebView2WebResourceRequest
    {
        public string Uri { get; set; }
        public string Method { get; set; } = "GET";
    }

    public class CoreWebView2WebResourceResponse
    {
        public System.IO.Stream Content { get; set; }
        public int StatusCode { get; set; }
        public string ReasonPhrase { get; set; }
        public string Headers { get; set; }
    }

    public class CoreWebView2WebResourceRequestedEventArgs : EventArgs
    {
        public CoreWebView2WebResourceRequestedEventArgs(CoreWebView2WebResourceRequest request) { Request = request; }
        public CoreWebView2WebResourceRequest Request { get; }
        public CoreWebView2WebResourceResponse Response { get; set; }
    }

    public class CoreWebView2NewWindowRequestedEventArgs : EventArgs
    {
        public CoreWebView2NewWindowRequestedEventArgs(string uri) { Uri = uri; }
        public string Uri { get; }
        public bool Handled { get; set; }
    }

    public class CoreWebView2Settings
    {
        public bool AreDefaultContextMenusEnabled { get; set; } = true;
        public bool IsScriptEnabled { get; set; } = true;
        public bool AreDevToolsEnabled { get; set; } = true;
        public bool AreBrowserAcceleratorKeysEnabled { get; set; } = true;
        public bool IsStatusBarEnabled { get; set; } = true;
    }

    public class CoreWebView2
    {
        readonly WinForms.WebView2 _owner;
        internal CoreWebView2(WinForms.WebView2 owner) { _owner = owner; }
        public CoreWebView2Settings Settings { get; } = new CoreWebView2Settings();
        public CoreWebView2Environment Environment { get; internal set; }
        public void NavigateToString(string htmlContent) { _owner.NavigateToString(htmlContent); }

        // Navigation: an address is shown only when a WebResourceRequested handler answers it for a
        // filter that was added (nothing is fetched from the network); history gives back/forward.
        readonly List<string> _filters = new List<string>();
        readonly List<string> _history = new List<string>();
        int _current = -1;
        public event EventHandler<CoreWebView2WebResourceRequestedEventArgs> WebResourceRequested;
        public event EventHandler<CoreWebView2NewWindowRequestedEventArgs> NewWindowRequested;
        public event EventHandler<object> HistoryChanged;
        public string Source => _current >= 0 ? _history[_current] : "about:blank";
        public bool CanGoBack => _current > 0;
        public bool CanGoForward => _current >= 0 && _current < _history.Count - 1;
        /// <summary>
        /// The resource context is ignored here, so a filter matches requests of every kind, while
        /// the real filter also checks the context.
        /// </summary>
        public void AddWebResourceRequestedFilter(string uri, CoreWebView2WebResourceContext context) { _filters.Add(uri); }
        /// <summary>
        /// The history update and HistoryChanged happen synchronously inside this call, whereas the
        /// real control navigates asynchronously and fetches the address.
        /// </summary>
        public void Navigate(string uri)
        {
            if (_current < _history.Count - 1) _history.RemoveRange(_current + 1, _history.Count - _current - 1);
            _history.Add(uri);
            _current = _history.Count - 1;
            Show(uri);
            HistoryChanged?.Invoke(this, null);
        }
        public void GoBack() { if (CanGoBack) { _current--; Show(_history[_current]); HistoryChanged?.Invoke(this, null); } }
        public void GoForward() { if (CanGoForward) { _current++; Show(_history[_current]); HistoryChanged?.Invoke(this, null); } }
        /// <summary>Asks for a new window, as a link with a target does in a page.</summary>
        public void RequestNewWindow(string uri)
        {
            var a = new CoreWebView2NewWindowRequestedEventArgs(uri);
            NewWindowRequested?.Invoke(this, a);
        }
        bool Filtered(string uri)
        {
            foreach (string f in _filters)
                if (f.EndsWith("*") ? uri.StartsWith(f.Substring(0, f.Length - 1), StringComparison.OrdinalIgnoreCase) : string.Equals(uri, f, StringComparison.OrdinalIgnoreCase)) return true;
            return false;
        }
        void Show(string uri)
        {
            string html = "<p>" + WebUtility.HtmlEncode(uri) + " could not be shown.</p>";
            if (Filtered(uri))
            {
                var a = new CoreWebView2WebResourceRequestedEventArgs(new CoreWebView2WebResourceRequest { Uri = uri });
                WebResourceRequested?.Invoke(this, a);
                if (a.Response != null && a.Response.StatusCode == 200 && a.Response.Content != null)
                    using (var r = new System.IO.StreamReader(a.Response.Content)) html = r.ReadToEnd();
                else if (a.Response != null)
                    html = "<p>" + a.Response.StatusCode + " " + WebUtility.HtmlEncode(a.Response.ReasonPhrase ?? "") + "</p>";
            }
            _owner.NavigateToString(html);
        }
    }

    public class CoreWebView2CreationProperties
    {
        public string UserDataFolder { get; set; }
    }

    public class CoreWebView2WebMessageReceivedEventArgs : EventArgs
    {
        readonly string _message;
        public CoreWebView2WebMessageReceivedEventArgs(string message) { _message = message; }
        public string Source { get; set; } = "about:blank";
        /// <summary>
        /// This returns the message as given, while the real method throws when the posted message
        /// is not a string.
        /// </summary>
        public string TryGetWebMessageAsString() { return _message; }
        /// <summary>
        /// Only backslashes and quotes are escaped, so control characters such as line breaks stay
        /// unescaped, unlike the real JSON text.
        /// </summary>
        public string WebMessageAsJson { get { return "\"" + (_message ?? "").Replace("\\", "\\\\").Replace("\"", "\\\"") + "\""; } }
    }
}

namespace Microsoft.Web.WebView2.WinForms
{
    public class WebView2 : Control, ISupportInitialize
    {
        readonly TextBox _view;
        readonly List<string> _rowMessages = new List<string>();   // per shown line: message for a right-click, or null

        public WebView2()
        {
            _view = new TextBox { Multiline = true, ReadOnly = true, WordWrap = false, ScrollBars = ScrollBars.Both, Dock = DockStyle.Fill, BackColor = Color.White };
            _view.MouseUp += View_MouseUp;
            Controls.Add(_view);
        }

        /// <summary>The HTML last given to NavigateToString.</summary>
        public string HtmlContent { get; private set; } = "";
        /// <summary>The text the control shows for HtmlContent.</summary>
        public string DisplayedText { get { return _view.Text; } }

        public CoreWebView2 CoreWebView2 { get; private set; }
        public CoreWebView2CreationProperties CreationProperties { get; set; }
        public bool AllowExternalDrop { get; set; }
        public Color DefaultBackgroundColor { get; set; } = Color.White;
        public double ZoomFactor { get; set; } = 1.0;
        /// <summary>
        /// Setting Source only stores the value here, whereas on the real control it starts a
        /// navigation.
        /// </summary>
        public Uri Source { get; set; }

        public event EventHandler<CoreWebView2WebMessageReceivedEventArgs> WebMessageReceived;

        /// <summary>
        /// This finishes at once and can be called again to swap the environment, and
        /// CreationProperties is never read, unlike the real control.
        /// </summary>
        public Task EnsureCoreWebView2Async(CoreWebView2Environment environment = null)
        {
            if (CoreWebView2 == null) CoreWebView2 = new CoreWebView2(this);
            CoreWebView2.Environment = environment;
            return Task.FromResult(0);
        }

        public void NavigateToString(string htmlContent)
        {
            HtmlContent = htmlContent ?? "";
            var lines = new List<string>();
            _rowMessages.Clear();
            string body = Regex.Replace(HtmlContent, @"<(script|style|head)\b.*?</\1\s*>", "", RegexOptions.Singleline | RegexOptions.IgnoreCase);
            int rowIndex = 0;
            int pos = 0;
            foreach (Match tr in Regex.Matches(body, @"<tr\b[^>]*>(.*?)</tr\s*>", RegexOptions.Singleline | RegexOptions.IgnoreCase))
            {
                AddText(lines, body.Substring(pos, tr.Index - pos));
                var cells = new List<string>();
                foreach (Match td in Regex.Matches(tr.Groups[1].Value, @"<t[dh]\b[^>]*>(.*?)</t[dh]\s*>", RegexOptions.Singleline | RegexOptions.IgnoreCase))
                    cells.Add(InnerText(td.Groups[1].Value));
                string row = string.Join("\t", cells);
                lines.Add(row);
                _rowMessages.Add("RightClickRow:" + rowIndex + ":" + row);
                rowIndex++;
                pos = tr.Index + tr.Length;
            }
            AddText(lines, body.Substring(pos));
            _view.Lines = lines.ToArray();
        }

        void AddText(List<string> lines, string html)
        {
            string text = InnerText(Regex.Replace(html, @"<(br|p|div|h\d|table)\b[^>]*>", "\n", RegexOptions.IgnoreCase));
            foreach (string l in text.Split('\n'))
            {
                if (l.Trim().Length == 0) continue;
                lines.Add(l.Trim());
                _rowMessages.Add(null);
            }
        }

        static string InnerText(string html)
        {
            return WebUtility.HtmlDecode(Regex.Replace(html, "<[^>]*>", "")).Trim();
        }

        /// <summary>Posts the page's right-click message for the shown line, as the page's script does for a table row.</summary>
        public void RightClickLine(int line)
        {
            if (line < 0 || line >= _rowMessages.Count || _rowMessages[line] == null) return;
            WebMessageReceived?.Invoke(this, new CoreWebView2WebMessageReceivedEventArgs(_rowMessages[line]));
        }

        void View_MouseUp(object sender, MouseEventArgs e)
        {
            if (e.Button != MouseButtons.Right) return;
            int ch = _view.GetCharIndexFromPosition(e.Location);
            RightClickLine(_view.GetLineFromCharIndex(ch));
        }

        public void BeginInit() { }
        public void EndInit() { }
    }
}
