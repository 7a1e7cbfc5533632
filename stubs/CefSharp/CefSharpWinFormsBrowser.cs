// Stand-in for the product's wrapper around the browser engine's WinForms control, which is not in
// this tree and whose engine no registry serves. It fills its container with one ChromiumWebBrowser.
using System.Windows.Forms;
using selbeLia.WinForms;

namespace CefSharp
{
    public class CefSharpWinFormsBrowser : UserControl
    {
        public CefSharpWinFormsBrowser(string url)
        {
            Dock = DockStyle.Fill;
            WebBrowser = new ChromiumWebBrowser(url) { Dock = DockStyle.Fill };
            Controls.Add(WebBrowser);
        }

        /// <summary>The engine's control inside the wrapper.</summary>
        public ChromiumWebBrowser WebBrowser { get; }

        /// <summary>
        /// Asks the wrapper to serve pages through its own proxy scheme handler. The stand-in engine
        /// fetches no page content, so the setting is only kept.
        /// </summary>
        public bool UseiTongProxySchemeHandlerFactory { get; set; }

        public void LoadUrl(string url)
        {
            WebBrowser.Load(url);
        }
    }
}
