using System;
using System.Collections.Generic;
using System.Linq;
using System.Web.Script.Serialization;
using System.Windows.Forms;
using CefSharp;

namespace selbeLia.WinForms
{
    /// <summary>A message that a page sends to the window that hosts it.</summary>
    public delegate void NewMessageEventHandler(object sender, string message);

    /// <summary>
    /// The program's browser tab: one browser that fills the control. It calls the page's script
    /// functions by name and passes the browser's navigation, loading and error events on with
    /// itself as the sender.
    /// </summary>
    public class BrowserTabUserControl : UserControl
    {
        private readonly List<string> scriptsWhenLoaded = new List<string>();

        public BrowserTabUserControl()
        {
            Browser = new CefSharpWinFormsBrowser("");
            Controls.Add(Browser);

            var web = Browser.WebBrowser;
            web.Navigating += (s, e) => Navigating?.Invoke(this, e);
            web.Navigated += OnNavigated;
            web.LoadingStateChanged += (s, e) => LoadingStateChanged?.Invoke(this, e);
            web.LoadError += (s, e) => LoadError?.Invoke(this, e);
        }

        /// <summary>Raised by the page's scripts; the stand-in engine runs none, so it is not raised here.</summary>
        public event NewMessageEventHandler NewMessage;
        public event EventHandler<WebNavigatingEventArgs> Navigating;
        public event EventHandler<WebNavigatedEventArgs> Navigated;
        public event EventHandler<LoadingStateChangedEventArgs> LoadingStateChanged;
        public event EventHandler<LoadErrorEventArgs> LoadError;

        public CefSharpWinFormsBrowser Browser { get; }

        /// <summary>Set by the window once it has set the browser up.</summary>
        public bool IsReady { get; set; }

        public bool IsBrowserInitialized => Browser.WebBrowser.IsBrowserInitialized;
        public bool CanGoBack => Browser.WebBrowser.CanGoBack;
        public bool CanGoForward => Browser.WebBrowser.CanGoForward;

        public void NavigateTo(string url)
        {
            Browser.LoadUrl(url);
        }

        /// <summary>Calls the page's function methodName with args (as JavaScript values).</summary>
        public void ExecuteScriptAsync(string methodName, params object[] args)
        {
            Browser.WebBrowser.ExecuteScriptAsync(GetScript(methodName, args));
        }

        /// <summary>Like ExecuteScriptAsync, but waits for the page to finish loading first.</summary>
        public void ExecuteScriptAsyncWhenPageLoaded(string methodName, params object[] args)
        {
            string script = GetScript(methodName, args);
            var web = Browser.WebBrowser;
            if (web.IsBrowserInitialized && !web.IsLoading && web.Address.Length > 0)
                web.ExecuteScriptAsync(script);
            else
                scriptsWhenLoaded.Add(script);
        }

        private void OnNavigated(object sender, WebNavigatedEventArgs e)
        {
            if (e.IsLoadingComplete && scriptsWhenLoaded.Count > 0)
            {
                var scripts = scriptsWhenLoaded.ToArray();
                scriptsWhenLoaded.Clear();
                foreach (var script in scripts)
                    Browser.WebBrowser.ExecuteScriptAsync(script);
            }
            Navigated?.Invoke(this, e);
        }

        private static string GetScript(string methodName, object[] args)
        {
            var json = new JavaScriptSerializer();
            return methodName + "(" + string.Join(",", (args ?? new object[0]).Select(a => json.Serialize(a))) + ");";
        }
    }
}
