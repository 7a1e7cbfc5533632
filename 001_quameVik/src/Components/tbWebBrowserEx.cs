using System;
using System.Drawing;
using System.Runtime.InteropServices;
using System.Timers;
using System.Windows.Forms;

namespace quameVik.Components
{
	/// <summary>
	/// Exposed to COM so page script can reach this object.
	/// </summary>
	[ComVisible(true)]
	public class tbWebBrowserEx : tbWebBrowser
	{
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
        /// <summary>
        /// Counts timer ticks while a page is loading.
        /// </summary>
        private int mTimeoutCount;

        /// <summary>
        /// Public flag with no setter logic; callers set and read it directly.
        /// </summary>
        public bool HasInit;

        public tbWebBrowserEx()
        {
        }

		/// <summary>
		/// The loading panel is rebuilt on every resize so it can match the new size; the base
		/// handler runs first.
		/// </summary>
		protected override void OnSizeChanged(EventArgs e)
		{
            base.OnSizeChanged(e);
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

            // Navigation events can still arrive after disposal, so a disposed control returns at
            // once.
            if (this.IsDisposed) return;
        }

        private void tbWebBrowserEx_ProgressChanged(object sender, WebBrowserProgressChangedEventArgs e)
        {
        }

        private void tbWebBrowserEx_DocumentCompleted(object sender, WebBrowserDocumentCompletedEventArgs e)
        {
        }

        private void Window_Error(object sender, HtmlElementErrorEventArgs e)
        {
        }

        private void tbWebBrowserEx_DocumentEvent(object sender, EventArgs e)
        {
        }

        private void tbWebBrowserEx_NavigateError(object sender, WebBrowserNavigateErrorEventArgs e)
        {
        }

        protected override void OnNavigating(WebBrowserNavigatingEventArgs e)
        {
            base.OnNavigating(e);
        }

        /// <summary>
        /// Ctrl+A navigates home and F5 refreshes; both checks run independently after the base
        /// handler.
        /// </summary>
        protected override void OnPreviewKeyDown(PreviewKeyDownEventArgs e)
        {
            base.OnPreviewKeyDown(e);
            if (e.KeyCode == Keys.A && e.Control)
            {
               this.GoHome();
            }
            if (e.KeyCode == Keys.F5)
            {
               this.Refresh();
            }
        }

        /// <summary>
        /// Returning true reports every command key as handled, so the base class never processes
        /// any of them, whatever the key.
        /// </summary>
        protected override bool ProcessCmdKey(ref Message msg, Keys keyData)
        {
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
