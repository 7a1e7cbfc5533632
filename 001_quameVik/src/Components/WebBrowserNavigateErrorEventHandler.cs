namespace quameVik.Components
{
    /// <summary>
    /// Handler of tbWebBrowser.NavigateError.
    /// </summary>
    public delegate void WebBrowserNavigateErrorEventHandler(object sender, WebBrowserNavigateErrorEventArgs e);
}
