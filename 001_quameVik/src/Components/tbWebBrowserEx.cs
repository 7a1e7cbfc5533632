/*
 * Extends tbWebBrowser by hooking, in the constructor, its navigation, progress, completion,
 * error, download and new-window events, and turning them into its own events and state.
 * Navigating lets a host cancel through AllowNavigating; otherwise it marks the control as
 * loading. DocumentCompleted ends loading, records the URL, reapplies the selection setting, runs
 * each init script command and sets HasInit before raising JavaScriptLoaded. Navigation errors end
 * loading and raise both Error and NavigationError. Hosts can also push a bitmap into the page
 * through a script function.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Runtime.InteropServices;
using System.Timers;
using System.Windows.Forms;

namespace quameVik.Components
{
	[ComVisible(true)]
	public class tbWebBrowserEx : tbWebBrowser, System.ComponentModel.ISupportInitialize
	{
        /// <summary>The windows bracket the browser's settings with these; nothing waits for them.</summary>
        public void BeginInit() { }
        public void EndInit() { }

		public bool ShowLoadingWait { get; set; }
        public bool ShowNavigateErrorPage { get; set; }

        //载入中等待的gif图
        public Image LoadingGif { get; set; }
		//载入中等待时的文字
		public Font LoadingFont { get; set; }
		public Color LoadingColor { get; set; }

		//显示进度条
         public bool ShowProgress { get; set; }

		//载入中要显示的内容
		private Control LoadingControl;
		Panel pnlc;
		Label lblmsg;
		PictureBox pic;

        private string mCurrentUrl;
        private string mErrorUrl;
        private double mProgress;
        private bool mIsLoading;
        private int mTimeoutCount;

        public bool HasInit;

        /// <summary>
        /// Keys are script function names and values are their single string argument. The
        /// dictionary is kept by reference, so changes the caller makes after SetInitPageCommand
        /// show up on the next completed load.
        /// </summary>
        private Dictionary<string, string> mInitPageCommand;
        /// <summary>
        /// Starts as true, so pages stay selectable until EnableSelection(false) is called.
        /// </summary>
        private bool mEnableSelection = true;

        public delegate void NeedSaveFileFromDownloadEventHandler(tbWebBrowserEx sender);
        public delegate void NewBrowserOpenEventHandler(tbWebBrowser sender, string url);
        public delegate void JavaScriptLoadedEventHandler();

        /// <summary>页面导航出错（与 NavigationError 同时触发）</summary>
        public event WebBrowserNavigateErrorEventHandler Error;
        public event WebBrowserNavigateErrorEventHandler NavigationError;
        /// <summary>页面要下载文件时触发</summary>
        public event NeedSaveFileFromDownloadEventHandler NeedSaveFileFromDownload;
        /// <summary>页面要打开新窗口时触发（不打开新窗口），带新窗口的地址</summary>
        public event NewBrowserOpenEventHandler NewBrowserOpen;
        /// <summary>每次导航前触发，可取消</summary>
        public event WebBrowserNavigatingEventHandler AllowNavigating;
        /// <summary>页面载入完成、初始命令执行后触发</summary>
        public event JavaScriptLoadedEventHandler JavaScriptLoaded;

        public tbWebBrowserEx()
        {
            // Script errors start suppressed; ShowScriptErrors is the only shown way to turn them
            // back on.
            this.ScriptErrorsSuppressed = true;
            // Each handler is wired once per instance, and the handlers below keep mIsLoading and
            // the URLs in step with these events.
            this.Navigating += tbWebBrowserEx_Navigating;
            this.ProgressChanged += tbWebBrowserEx_ProgressChanged;
            this.DocumentCompleted += tbWebBrowserEx_DocumentCompleted;
            this.NavigateError += tbWebBrowserEx_NavigateError;
            this.FileDownload += tbWebBrowserEx_DocumentEvent;
            this.NewWindow2 += tbWebBrowserEx_NewWindow2;
        }

        /// <summary>
        /// Navigates to the url and remembers it as the current page.
        /// </summary>
        public void NavigateUrl(string url)
        {
            mCurrentUrl = url;
            this.Navigate(url);
        }

        /// <summary>
        /// Script functions (name, argument) to run on each page once it has loaded.
        /// </summary>
        public void SetInitPageCommand(Dictionary<string, string> commands)
        {
            mInitPageCommand = commands;
        }

        /// <summary>
        /// Lets script errors of the page be reported again.
        /// </summary>
        public void ShowScriptErrors()
        {
            this.ScriptErrorsSuppressed = false;
        }

        /// <summary>
        /// Whether the user may select text on the page; applied to each loaded page.
        /// </summary>
        public void EnableSelection(bool enable)
        {
            mEnableSelection = enable;
            // Applies the setting to the current page right away. DocumentCompleted applies it
            // again because each new document brings a new body.
            ApplySelection();
        }

        /// <summary>
        /// Hands the image to the page's setImageSource function as a PNG data URL.
        /// </summary>
        public void SetImageSource(Bitmap bitmap)
        {
            // Returns quietly when there is no image or no loaded document to receive it.
            if (bitmap == null || this.Document == null)
                return;
            using (MemoryStream stream = new MemoryStream())
            {
                bitmap.Save(stream, ImageFormat.Png);
                // The data URL is the PNG bytes in base64, so it grows to about 4/3 of the encoded
                // PNG size. A 30 000-byte PNG gives about 40 000 characters plus the prefix.
                string dataUrl = "data:image/png;base64," + Convert.ToBase64String(stream.ToArray());
                this.Document.InvokeScript("setImageSource", new object[] { dataUrl });
            }
        }

        private void ApplySelection()
        {
            if (this.Document != null && this.Document.Body != null)
            {
                // "return false;" cancels the selectstart event so text cannot be selected. An
                // empty handler lets selection through again. Only the body element gets the
                // attribute.
                this.Document.Body.SetAttribute("onselectstart", mEnableSelection ? "" : "return false;");
            }
        }

        private void tbWebBrowserEx_NewWindow2(tbWebBrowserEx sender, ref object ppDisp, ref bool Cancel, uint dwFlags, string bstrUrlContext, string bstrUrl)
        {
            if (NewBrowserOpen != null)
            {
                // The new window is cancelled only when someone subscribes; with no subscriber the
                // browser handles the request as usual.
                Cancel = true;
                NewBrowserOpen(this, bstrUrl);
            }
        }

		protected override void OnSizeChanged(EventArgs e)
		{
            base.OnSizeChanged(e);
			// Runs the base handling first so the control has its new size before the loading
			// panel is built.
			CreateLoadingPanel();
        }



		private void CreateLoadingPanel()
		{
          
          
		}

        private void tmOut_Elapsed(object sender, ElapsedEventArgs e)
        {
          

        }

     

        private void tbWebBrowserEx_Navigating(object sender, WebBrowserNavigatingEventArgs e)
		{

            // Navigation events arriving after disposal are ignored, so no state changes and no
            // events are raised.
            if (this.IsDisposed) return;
            if (AllowNavigating != null)
            {
                // All subscribers share the same args object, so any one of them can set Cancel.
                // The result is read only after all have run.
                AllowNavigating(this, e);
            }
            // A cancelled navigation leaves the loading state and timeout count as they were.
            if (!e.Cancel)
            {
                mIsLoading = true;
                mTimeoutCount = 0;
            }
        }

        private void tbWebBrowserEx_ProgressChanged(object sender, WebBrowserProgressChangedEventArgs e)
        {
            // Stores progress as a fraction, e.g. 30 of 120 gives 0.25. A maximum of 0 or less
            // yields 0 instead of dividing by it.
            mProgress = e.MaximumProgress > 0 ? (double)e.CurrentProgress / e.MaximumProgress : 0;
        }

        private void tbWebBrowserEx_DocumentCompleted(object sender, WebBrowserDocumentCompletedEventArgs e)
        {
            mIsLoading = false;
            // Keeps the URL from NavigateUrl when the event carries no URL.
            mCurrentUrl = e.Url == null ? mCurrentUrl : e.Url.ToString();
            ApplySelection();
            if (mInitPageCommand != null && this.Document != null)
            {
                foreach (KeyValuePair<string, string> command in mInitPageCommand)
                {
                    this.Document.InvokeScript(command.Key, new object[] { command.Value });
                }
            }
            // Set on every completed load, even when no init commands are configured.
            HasInit = true;
            if (JavaScriptLoaded != null)
            {
                JavaScriptLoaded();
            }
        }

        private void Window_Error(object sender, HtmlElementErrorEventArgs e)
        {
        }

        /// <summary>
        /// A download started by the page: the host decides where to save it.
        /// </summary>
        private void tbWebBrowserEx_DocumentEvent(object sender, EventArgs e)
        {
            // Only notifies the host; the download itself is not cancelled here.
            if (NeedSaveFileFromDownload != null)
            {
                NeedSaveFileFromDownload(this);
            }
        }

        private void tbWebBrowserEx_NavigateError(object sender, WebBrowserNavigateErrorEventArgs e)
        {
            // A failed navigation ends loading just as a completed one does. Both events then
            // receive the same args, Error first.
            mIsLoading = false;
            mErrorUrl = e.Url;
            if (Error != null)
            {
                Error(this, e);
            }
            if (NavigationError != null)
            {
                NavigationError(this, e);
            }
        }

        protected override void OnNavigating(WebBrowserNavigatingEventArgs e)
        {
            base.OnNavigating(e);
        }

        protected override void OnPreviewKeyDown(PreviewKeyDownEventArgs e)
        {
            base.OnPreviewKeyDown(e);
            // Ctrl+A navigates to the home page instead of selecting text, and F5 reloads the
            // current page.
            if (e.KeyCode == Keys.A && e.Control)
            {
               this.GoHome();
            }
            if (e.KeyCode == Keys.F5)
            {
               this.Refresh();
            }
        }

        protected override bool ProcessCmdKey(ref Message msg, Keys keyData)
        {
            // Returning true tells WinForms every command key was handled, so the base shortcut
            // and dialog-key processing never runs.
            return true;
       }

        private void HideLoading()
        {
        }

        private void ShowLoadingMessage(string text)
        {
        }

	}
}
