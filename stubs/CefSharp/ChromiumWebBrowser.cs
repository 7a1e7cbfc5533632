// Stand-in for the browser engine's WinForms control (ChromiumWebBrowser), which no registry serves
// and which cannot run here (Chromium is a renderer with native binaries). It renders no page and
// runs no script: it shows the address it is on, checks that the page can be reached (a file that
// exists, a web server that answers) and raises the navigation, loading and error events in the
// order a browser raises them; a server's redirect goes on to its target as a new navigation.
using System;
using System.Drawing;
using System.IO;
using System.Net;
using System.Threading;
using System.Windows.Forms;

namespace selbeLia.WinForms
{
    public class ChromiumWebBrowser : Control
    {
        private string address = "";
        private string pendingAddress;
        private string errorText;
        private int loadCount;
        private int loadId;

        public ChromiumWebBrowser(string address)
        {
            pendingAddress = address;
            BackColor = Color.White;
            SetStyle(ControlStyles.ResizeRedraw | ControlStyles.OptimizedDoubleBuffer, true);
        }

        public event EventHandler<WebNavigatingEventArgs> Navigating;
        public event EventHandler<WebNavigatedEventArgs> Navigated;
        public event EventHandler<LoadingStateChangedEventArgs> LoadingStateChanged;
        public event EventHandler<LoadErrorEventArgs> LoadError;

        /// <summary>The address the browser is on ("" before the first page).</summary>
        public string Address => address;

        /// <summary>True once the control's window exists; loads asked for before wait until then.</summary>
        public bool IsBrowserInitialized { get; private set; }

        public bool IsLoading { get; private set; }

        public bool CanGoBack => loadCount > 1;

        /// <summary>Nothing goes back in history, so there is never a page ahead.</summary>
        public bool CanGoForward => false;

        /// <summary>Goes to url: raises Navigating (which may cancel), then loads it.</summary>
        public void Load(string url)
        {
            if (!IsBrowserInitialized)
            {
                pendingAddress = url;
                return;
            }

            var navigating = new WebNavigatingEventArgs(address, url);
            Navigating?.Invoke(this, navigating);
            if (navigating.Cancel)
                return;

            int id = ++loadId;
            address = url ?? "";
            errorText = null;
            loadCount++;
            IsLoading = true;
            Invalidate();
            Navigated?.Invoke(this, new WebNavigatedEventArgs(address, false));
            LoadingStateChanged?.Invoke(this, new LoadingStateChangedEventArgs(true));

            string target = address;
            ThreadPool.QueueUserWorkItem(_ =>
            {
                string redirect;
                var error = Reach(target, out redirect);
                try
                {
                    if (!IsDisposed)
                        BeginInvoke(new Action(() => EndLoad(id, target, error, redirect)));
                }
                catch (InvalidOperationException)
                {
                    // the window went away while the page was checked
                }
            });
        }

        /// <summary>No script engine runs here: the script is not run.</summary>
        public void ExecuteScriptAsync(string script)
        {
        }

        private void EndLoad(int id, string url, LoadErrorEventArgs error, string redirect)
        {
            if (id != loadId)
                return; // a later load took over

            IsLoading = false;
            if (redirect != null)
            {
                Load(redirect); // raises Navigating for the target, which may cancel
                if (id == loadId)
                    LoadingStateChanged?.Invoke(this, new LoadingStateChangedEventArgs(false));
                return;
            }
            if (error != null)
            {
                LoadError?.Invoke(this, error);
                if (id != loadId)
                    return; // a handler went on to another page
                if (!error.Cancel)
                    errorText = error.ErrorText;
                LoadingStateChanged?.Invoke(this, new LoadingStateChangedEventArgs(false));
            }
            else
            {
                LoadingStateChanged?.Invoke(this, new LoadingStateChangedEventArgs(false));
                Navigated?.Invoke(this, new WebNavigatedEventArgs(url, true));
            }
            Invalidate();
        }

        /// <summary>
        /// Returns null when the page can be had, else the load error (network error numbers);
        /// redirect is the absolute target where the server redirects.
        /// </summary>
        private static LoadErrorEventArgs Reach(string url, out string redirect)
        {
            redirect = null;
            if (url.Length == 0 || url.StartsWith("about:", StringComparison.OrdinalIgnoreCase) || url.StartsWith("data:", StringComparison.OrdinalIgnoreCase))
                return null;

            Uri uri;
            if (!Uri.TryCreate(url, UriKind.Absolute, out uri) || uri.IsFile)
            {
                string path = uri != null && uri.IsFile ? uri.LocalPath : url;
                return File.Exists(path) ? null : new LoadErrorEventArgs(url, -6, "ERR_FILE_NOT_FOUND");
            }
            if (uri.Scheme != Uri.UriSchemeHttp && uri.Scheme != Uri.UriSchemeHttps)
                return new LoadErrorEventArgs(url, -301, "ERR_UNKNOWN_URL_SCHEME");

            try
            {
                var request = (HttpWebRequest)WebRequest.Create(uri);
                request.Timeout = 30000;
                request.AllowAutoRedirect = false;
                using (var response = (HttpWebResponse)request.GetResponse())
                {
                    if ((int)response.StatusCode / 100 == 3 && response.Headers[HttpResponseHeader.Location] != null)
                        redirect = new Uri(uri, response.Headers[HttpResponseHeader.Location]).ToString();
                }
                return null;
            }
            catch (WebException ex)
            {
                if (ex.Response != null)
                {
                    ex.Response.Close();
                    return null; // the server answered: its error page is still a page
                }
                switch (ex.Status)
                {
                    case WebExceptionStatus.NameResolutionFailure:
                        return new LoadErrorEventArgs(url, -105, "ERR_NAME_NOT_RESOLVED");
                    case WebExceptionStatus.ConnectFailure:
                        return new LoadErrorEventArgs(url, -102, "ERR_CONNECTION_REFUSED");
                    case WebExceptionStatus.Timeout:
                        return new LoadErrorEventArgs(url, -7, "ERR_TIMED_OUT");
                    case WebExceptionStatus.TrustFailure:
                    case WebExceptionStatus.SecureChannelFailure:
                        return new LoadErrorEventArgs(url, -107, "ERR_SSL_PROTOCOL_ERROR");
                    default:
                        return new LoadErrorEventArgs(url, -2, "ERR_FAILED");
                }
            }
            catch (Exception)
            {
                return new LoadErrorEventArgs(url, -2, "ERR_FAILED");
            }
        }

        protected override void OnHandleCreated(EventArgs e)
        {
            base.OnHandleCreated(e);
            if (IsBrowserInitialized)
                return;
            IsBrowserInitialized = true;
            if (!string.IsNullOrEmpty(pendingAddress))
                Load(pendingAddress);
            pendingAddress = null;
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            string text = errorText == null ? address : errorText + Environment.NewLine + address;
            TextRenderer.DrawText(e.Graphics, text, Font, ClientRectangle, ForeColor,
                TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter | TextFormatFlags.WordBreak);
        }

        protected override void Dispose(bool disposing)
        {
            loadId++;
            base.Dispose(disposing);
        }
    }
}
