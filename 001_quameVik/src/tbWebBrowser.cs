/*
 * A WebBrowser that listens to the browser's DWebBrowserEvents2 COM events, re-raises them as .NET
 * events, and calls into the loaded page by late binding. CreateSink connects a nested helper to
 * the ActiveX instance through a connection point, and DetachSink disconnects it. The helper
 * forwards navigation errors through OnNavigateError, forwards NewWindow3 through OnNewWindow2,
 * and passes BeforeNavigate2 to the virtual hook, the event and ProcessNavigateUrl in that order.
 * These forwards cast the browser to tbWebBrowserEx, so the instance has to be of that type.
 */
using System;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using System.Security.Permissions;
using System.Security.Policy;
using System.Security;

namespace quameVik
{
    namespace Components
    {
        [ComVisible(true)]
        public partial class tbWebBrowser : WebBrowser
        {
            /// <summary>
            /// Holds the connection while the sink is attached; DetachSink sets it to null, so a
            /// second detach does nothing.
            /// </summary>
            private AxHost.ConnectionPointCookie cookie;
            /// <summary>
            /// Kept in a field so the helper stays referenced alongside the connection that points
            /// at it.
            /// </summary>
            private DWebBrowserEvents2Helper m_helper;
            private bool m_Jailbreaked;
            private string m_SN;
            private bool m_IsConnected;
            private bool m_ShowLoading;
            private string m_MAC;

            public delegate void NewWindow2EventHandler(tbWebBrowserEx sender, ref object ppDisp, ref bool Cancel, uint dwFlags, string bstrUrlContext, string bstrUrl);
            public delegate void NewWindow3EventHandler(tbWebBrowserEx sender, object pDisp, ref bool Cancel, ref object dwFlags, ref object bstrUrlContext, ref object bstrUrl);
            public delegate void NewMessageEventHandler(object src, string message);
            public delegate void BeforeNavigate2EventHandler(tbWebBrowserEx sender, object pDisp, ref object URL, ref object Flags, ref object TargetFrameName, ref object PostData, ref object Headers, ref bool Cancel);

            public event WebBrowserNavigateErrorEventHandler NavigateError;

            public event NewWindow2EventHandler NewWindow2;

            public event NewWindow3EventHandler NewWindow3;

            public event NewMessageEventHandler NewMessage;

            public event BeforeNavigate2EventHandler BeforeNavigate2;

            public tbWebBrowser()
            {
                // Turns on double-buffered painting done entirely in WM_PAINT, and switches IME
                // input off for the control.
                SetStyle(ControlStyles.DoubleBuffer, true);
                SetStyle(ControlStyles.UserPaint, true);
                SetStyle(ControlStyles.AllPaintingInWmPaint, true);
                this.ImeMode = ImeMode.Off;
            }

            public bool ShowLoading
            {
                get{return m_ShowLoading;}
            }

            public String SN
            {
                get { return m_SN; }
                set { m_SN = value; }
            }

            public Boolean Jailbreaked
            {
                get { return m_Jailbreaked; }
                set { m_Jailbreaked = value; }
            }

            public Boolean IsConnected
            {
                get { return m_IsConnected; }
                set { m_IsConnected = value; }
            }

            public String MAC
            {
                get { return m_MAC; }
            }
            public String ZhuShouVersion
            {
                get
                {
                    // Reads ZhuShouVersion from the page's DOM document by reflection, which goes
                    // through COM late binding. A null Document or a null result throws.
                    object docObj = this.Document.DomDocument;
                    object result = docObj.GetType().InvokeMember("ZhuShouVersion", System.Reflection.BindingFlags.GetProperty, null, docObj, null);
                    return result.ToString();
                }
            }

            public void SendMessage(string message)
            {
                // Calls the page's PostMessages with one string argument by the same late binding;
                // unlike InvokeScript, this method does not check for a missing document.
                object docObj = this.Document.DomDocument;
                docObj.GetType().InvokeMember("PostMessages", System.Reflection.BindingFlags.InvokeMethod, null, docObj, new object[] { message });
            }

            /// <summary>
            /// Calls a script function of the loaded page with the given arguments and returns
            /// its result; null while no document is loaded.
            /// </summary>
            public object InvokeScript(string scriptName, params object[] args)
            {
                if (this.Document == null)
                {
                    return null;
                }
                return this.Document.InvokeScript(scriptName, args);
            }

            [PermissionSet(SecurityAction.LinkDemand, Name = "FullTrust")]
            protected override void CreateSink()
            {
                // The base sink is created first. The helper is then registered with the ActiveX
                // instance for DWebBrowserEvents2, so the browser calls the helper's methods for
                // those events.
                base.CreateSink();
                m_helper = new DWebBrowserEvents2Helper(this);
                cookie = new AxHost.ConnectionPointCookie(this.ActiveXInstance, m_helper, typeof(DWebBrowserEvents2));
            }

            [PermissionSet(SecurityAction.LinkDemand, Name = "FullTrust")]
            protected override void DetachSink()
            {
                // Null when CreateSink never connected or the sink was already detached;
                // disconnecting before the base detaches stops events from reaching the helper.
                if (cookie != null)
                {
                    cookie.Disconnect();
                    cookie = null;
                }
                base.DetachSink();
            }

            /// <summary>
            /// Called before BeforeNavigate2 is raised; derived browsers may set Cancel.
            /// </summary>
            protected virtual void OnBeforeNavigate2(tbWebBrowserEx sender, object pDisp, ref object URL, ref object Flags, ref object TargetFrameName, ref object PostData, ref object Headers, ref bool Cancel)
            {
            }

            /// <summary>
            /// Raises NewWindow2 for a page that wants to open a new window.
            /// </summary>
            protected virtual void OnNewWindow2(tbWebBrowserEx sender, ref object ppDisp, ref bool Cancel, uint dwFlags, string bstrUrlContext, string bstrUrl)
            {
                // Raised only when there are subscribers. Handlers get Cancel by reference, so any
                // of them can veto the new window.
                if (this.NewWindow2 != null)
                {
                    this.NewWindow2(sender, ref ppDisp, ref Cancel, dwFlags, bstrUrlContext, bstrUrl);
                }
            }

            /// <summary>
            /// Called for every navigation after the BeforeNavigate2 handlers; derived browsers
            /// may inspect the URL and cancel the navigation.
            /// </summary>
            protected virtual void ProcessNavigateUrl(ref object URL, ref bool Cancel)
            {
            }

            protected virtual void OnNavigateError(WebBrowserNavigateErrorEventArgs e)
            {
                // Handlers may set e.Cancel; the helper copies it back to the browser after this
                // method returns.
                if (this.NavigateError != null)
                {
                    this.NavigateError(this, e);
                }
            }

            /// <summary>
            /// Receives the COM event calls. Deriving from StandardOleMarshalObject makes these
            /// calls use the standard OLE marshaler instead of the free-threaded one.
            /// </summary>
            class DWebBrowserEvents2Helper : StandardOleMarshalObject, DWebBrowserEvents2
            {
                tbWebBrowser parent;

                public DWebBrowserEvents2Helper(tbWebBrowser parent)
                {
                    this.parent = parent;
                }

                public void NavigateError(object pDisp, ref object URL, ref object TargetFrameName, ref object StatusCode, ref bool Cancel)
                {
                    // URL and TargetFrameName are cast to string and StatusCode to int, so a value
                    // of another type throws. The incoming Cancel seeds e.Cancel, and the
                    // handlers' final choice is written back for the browser.
                    WebBrowserNavigateErrorEventArgs e = new WebBrowserNavigateErrorEventArgs((string)URL, (string)TargetFrameName, (int)StatusCode, Cancel);
                    parent.OnNavigateError(e);
                    Cancel = e.Cancel;
                }

                public void NewWindow3(object pDisp, ref bool Cancel, ref object dwFlags, ref object bstrUrlContext, ref object bstrUrl)
                {
                    // dwFlags is converted to uint, and the context goes through Convert.ToString,
                    // which turns null into an empty string; bstrUrl.ToString() throws on null.
                    parent.OnNewWindow2((tbWebBrowserEx)parent, ref pDisp, ref Cancel, Convert.ToUInt32(dwFlags), Convert.ToString(bstrUrlContext), bstrUrl.ToString());
                }



                /// <summary>
                /// The older NewWindow2 notification is accepted and ignored, so new windows reach
                /// subscribers only through NewWindow3.
                /// </summary>
                public void NewWindow2(ref object pDisp, ref bool Cancel)
                {
                }

                /// <summary>
                /// 导航开始前触发
                /// pDisp:事件源
                /// URL:当前框架中文档的 URL
                /// Flags:URL 的标志
                /// TargetFrameName:目标框架的名称
                /// PostData:要发布的数据
                ///Headers:HTTP 标头
                ///Cancel:标识是否取消
                /// </summary>
                public void BeforeNavigate2(object pDisp, ref object URL, ref object Flags, ref object TargetFrameName, ref object PostData, ref object Headers, ref bool Cancel)
                {
                    // The virtual hook runs first and outside the try, then the subscribers, then
                    // ProcessNavigateUrl. All three share the same ref arguments, so each sees
                    // what the earlier steps changed; for example, a Cancel set to true by the
                    // hook reaches the event handlers.
                    parent.OnBeforeNavigate2((tbWebBrowserEx)parent, pDisp, ref URL, ref Flags, ref TargetFrameName, ref PostData, ref Headers, ref Cancel);
                    try
                    {
                        if (this.parent.BeforeNavigate2 != null)
                            this.parent.BeforeNavigate2((tbWebBrowserEx)parent, pDisp, ref URL, ref Flags, ref TargetFrameName, ref PostData, ref Headers, ref Cancel);
                        parent.ProcessNavigateUrl(ref URL, ref Cancel);

                    }
                    catch (Exception ex)
                    {
                        // An exception from a subscriber or from ProcessNavigateUrl is shown in a
                        // message box instead of reaching the browser, and Cancel keeps whatever
                        // value was set before the throw.
                        System.Windows.Forms.MessageBox.Show(ex.Message);
                    }
                }
            }
        }

        /// <summary>
        /// Mutable, so navigation-error handlers can change Cancel. The other setters let handlers
        /// rewrite those values too, though the helper reads back only Cancel.
        /// </summary>
        public class WebBrowserNavigateErrorEventArgs : EventArgs
        {
            string m_Url;
            string m_Frame;
            int m_StatusCode;
            bool m_Cancel;

            public WebBrowserNavigateErrorEventArgs(string url, string frame, int statusCode, bool cancel)
            {
                m_Url = url;
                m_Frame = frame;
                m_StatusCode = statusCode;
                m_Cancel = cancel;
            }

            public string Url
            {
                get { return m_Url; }
                set { m_Url = value; }
            }

            public string Frame
            {
                get { return m_Frame; }
                set { m_Frame = value; }
            }

            public int StatusCode
            {
                get { return m_StatusCode; }
                set { m_StatusCode = value; }
            }

            public bool Cancel
            {
                get { return m_Cancel; }
                set { m_Cancel = value; }
            }
        }
    }
}
